' Members that later issues write. Each body throws until its issue writes it; this file goes once all are written.
Partial Class f_20Battle
    Public Sub comGifDispBef()
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
    Sub SenkyouDisp()
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
End Class
Module m_Pending
    ''' <summary>
    ''' The sortie: builds the battle of GC.SelStage from the fleets deployed there and opens it (the hub's sortie button).
    ''' </summary>
    Public Sub Syutugeki()
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
    Public Sub CountIniShips()
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
    Public Sub CountAllShips()
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
    Public Sub JinkeiHenkou(pFi As Integer, pJi As Long)
        Throw New NotImplementedException("issue 5: Sortie and battle")
    End Sub
End Module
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
Partial Class f_10First
    Inherits System.Windows.Forms.Form
    Friend WithEvents iBMap As New PictureBox With {.Size = New Size(800, 600)}
    Friend WithEvents iBFBack As New PictureBox With {.Size = New Size(400, 300)}
    Public picMapBackD As Bitmap
    Public Sub StartSettei()
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub FirstReDispAll()
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub ZenKanKeisan()
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub FiFDtoSave_Bef(pStage As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub SavetoAssData_Bef(pStage As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub AssignSet(pSide As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub AssignSet_2(pSide As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub AssignSet_3(pSide As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub FiJinDisp(pSide As Integer, pFi As Integer)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub DispYousyoku()
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
    Public Sub f_10_BackImageDispBef(pPic As PictureBox, pBack As Bitmap, pFlg As Boolean)
        Throw New NotImplementedException("issue 4: The strategy hub f_10First")
    End Sub
End Class
