' Members that later issues write. Each body throws until its issue writes it; this file goes once all are written.
Partial Class f_39Assesse2
    Private Sub Set_Zero()
        Throw New NotImplementedException("issue 8: Assessment f_39Assesse2")
    End Sub
End Class
Partial Class f_EditAd
    Public Sub DispAdmiral(pAi As Integer)
        Throw New NotImplementedException("issue 9: Register your own commanders")
    End Sub
    Public Sub ResetBonusAbi(pN As Integer)
        Throw New NotImplementedException("issue 9: Register your own commanders")
    End Sub
    Public Sub ResetAbi(pN As Integer)
        Throw New NotImplementedException("issue 9: Register your own commanders")
    End Sub
    Public Sub ResetBonusFs(pN As Integer)
        Throw New NotImplementedException("issue 9: Register your own commanders")
    End Sub
    Public Sub ResetFs(pN As Integer)
        Throw New NotImplementedException("issue 9: Register your own commanders")
    End Sub
End Class
