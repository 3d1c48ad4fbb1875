' Members that later issues write. Each body throws until its issue writes it; this file goes once all are written.
Partial Class f_19TMado
    Public Sub Disp_IcBook()
        Throw New NotImplementedException("issue 7: Commander window f_19TMado")
    End Sub
    Public Sub Disp_LosBook()
        Throw New NotImplementedException("issue 7: Commander window f_19TMado")
    End Sub
    Public Sub Disp_TBook()
        Throw New NotImplementedException("issue 7: Commander window f_19TMado")
    End Sub
End Class
Partial Class f_11Hensei
    Public Sub DispZansuu()
        Throw New NotImplementedException("issue 6: Fleet screens")
    End Sub
    Public Function SentaiJouhou_2(pSide As Integer, pFi As Integer, pUI As Integer) As String
        Throw New NotImplementedException("issue 6: Fleet screens")
    End Function
    Public Sub DispInfo_ShipComent(pSide As Integer, pSID As Integer)
        Throw New NotImplementedException("issue 6: Fleet screens")
    End Sub
End Class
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
