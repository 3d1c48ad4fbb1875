Partial Public Class f_EditAd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows record pAi and the point pools on every control. ClFlg keeps the combo handlers from
    ''' writing back while the combos are set. DispBar draws each ability bar and its labels. The
    ''' side combo is left to its own handler, which calls this before it stores the new side.
    ''' </summary>
    Public Sub DispAdmiral(pAi As Integer)
        ClFlg = 1
        With EADat(pAi)
            txtName0.Text = .A_Name(0)
            txtName1.Text = .A_Name(1)
            cmbRank.SelectedIndex = .B_RankID(0)
            cmbSex.SelectedIndex = .C_Gender
            cmbEMark.SelectedIndex = .D_GrowN
            cmbEq0.Text = .D_IcEqN(0)
            cmbEq1.Text = .D_IcEqN(1)
            buFaceFile.Text = .C_FaceFile
            tData.Text = .C_History
            CmbAtb1.SelectedIndex = .C_Atb
        End With
        ClFlg = 0

        For i = 0 To UBound(iBar)
            DispBar(iBar(i), prAbi(1, i))
        Next
        ' The layout reads lAbiTotal + lBonus = lTotal.
        lTotal.Text = CStr(prTotal + ABonus(0))

        Dim s As String = ""
        For i = 0 To UBound(prFs, 2)
            If i > 0 Then stKa(s, NL(1))
            stKa(s, prFs(1, i))
        Next
        lFs.Text = s
        lFsBonus.Text = CStr(FsBonus(1))
    End Sub

    ''' <summary>
    ''' Rolls new base abilities, 1 to 50 each or all 1 with 能力1ベース, and a bonus pool that
    ''' brings the total to 300..360, then drops any spending.
    ''' </summary>
    Public Sub ResetBonusAbi(pN As Integer)
        Dim sum As Integer = 0
        For i = 0 To UBound(prAbi, 2)
            prAbi(0, i) = IIf(cb_0Base.Checked, 1, rRndCI(49, 1))
            sKa(sum, prAbi(0, i))
        Next
        ABonus(0) = rRndCI(60, 300) - sum
        ResetAbi(pN)
    End Sub

    ''' <summary>
    ''' Undoes the spending: every ability back to its base and the whole pool left.
    ''' </summary>
    Public Sub ResetAbi(pN As Integer)
        prTotal = 0
        For i = 0 To UBound(prAbi, 2)
            prAbi(1, i) = prAbi(0, i)
            sKa(prTotal, prAbi(0, i))
        Next
        ABonus(1) = ABonus(0)
        If Me.Visible Then DispAdmiral(pN)
    End Sub

    ''' <summary>
    ''' Rolls new ship-type skills, 0 to 50 in steps of 10, and a pool of 50 to 100 (the buttons
    ''' move 10 at a time up to 100), then drops any spending.
    ''' </summary>
    Public Sub ResetBonusFs(pN As Integer)
        For i = 0 To UBound(prFs, 2)
            prFs(0, i) = rRndCI(5, 0) * 10
        Next
        FsBonus(0) = rRndCI(5, 5) * 10
        ResetFs(pN)
    End Sub

    ''' <summary>
    ''' Undoes the ship-skill spending.
    ''' </summary>
    Public Sub ResetFs(pN As Integer)
        For i = 0 To UBound(prFs, 2)
            prFs(1, i) = prFs(0, i)
        Next
        FsBonus(1) = FsBonus(0)
        If Me.Visible Then DispAdmiral(pN)
    End Sub

    ''' <summary>
    ''' 保存して戻る. The screen goes into the record; a new record goes after the last one, an edit
    ''' replaces its own. NAMst.dat is rewritten and the masters are read again as the list's
    ''' delete does, then the list is rebuilt.
    ''' </summary>
    Private Sub buSave_Click(sender As Object, e As EventArgs) Handles buSave.Click
        pprADheGamendata(EADat(0))
        If EA_HenMode = 0 Then
            ReDim Preserve AMst(UBound(AMst) + 1)
            EA_SelAi = UBound(AMst)
        End If
        AMst(EA_SelAi) = EADat(0)
        f_Editlist.SaveNAMst()

        NAMstStartN = 0
        ReadAMst(AMst, NAMstStartN)
        ReadAMst(AMst, NAMstStartN)
        CreateAUIDArray()
        ReadADat()
        f_Editlist.Startsettei()

        Get_cbDat()
        Dispose()
    End Sub

    ''' <summary>
    ''' 保存せず戻る. Close asks the same question as the window's close box.
    ''' </summary>
    Private Sub buCancel_Click(sender As Object, e As EventArgs) Handles buCancel.Click
        Close()
    End Sub

    Private Sub buSide_Click(sender As Object, e As EventArgs) Handles buSide0.Click, buSide1.Click
        cmbSide.SelectedIndex = sender.tag
    End Sub

    Private Sub Bar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bar00.MouseDown,
     Bar10.MouseDown, Bar20.MouseDown, Bar50.MouseDown, Bar40.MouseDown, Bar30.MouseDown
        Call crDrReset(clPos, e)
        drFlg = 1
    End Sub

    ''' <summary>
    ''' Dragging on a bar sets the ability as a click does; Bar_MouseUp ends the drag.
    ''' </summary>
    Private Sub Bar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bar00.MouseMove,
     Bar10.MouseMove, Bar20.MouseMove, Bar50.MouseMove, Bar40.MouseMove, Bar30.MouseMove
        If drFlg = 0 Then Exit Sub
        Call SetClDr(clPos(1), e)
        DispBar(sender, CInt(e.X / Bar00.Width * 100))
    End Sub

    ''' <summary>
    ''' A click on the portrait draws another face for the side and gender.
    ''' </summary>
    Private Sub iFace_MouseUp(sender As Object, e As MouseEventArgs) Handles iFace.MouseUp
        FaceChange()
        buFaceFile.Text = EADat(SelCmbID).C_FaceFile
    End Sub

    ''' <summary>
    ''' Picks a face file. One from outside Face and SaveFace is copied into SaveFace, where the
    ''' masters' reader looks for it.
    ''' </summary>
    Private Sub buFaceFile_MouseUp(sender As Object, e As MouseEventArgs) Handles buFaceFile.MouseUp
        Dim s1 As New OpenFileDialog()
        s1.InitialDirectory = IO.Path.GetFullPath(folSFace)
        s1.Filter = "Face|*" & Ff_Ext
        If s1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim fName As String = IO.Path.GetFileName(s1.FileName)
        If Not FileUmuChk(folFace & "/" & fName) And Not FileUmuChk(folSFace & "/" & fName) Then
            IO.File.Copy(s1.FileName, folSFace & "/" & fName)
        End If
        EADat(SelCmbID).C_FaceFile = fName
        buFaceFile.Text = fName
    End Sub

    Private Sub buFaceFile_TextChanged(sender As Object, e As EventArgs) Handles buFaceFile.TextChanged
        PicLoadFace(buFaceFile.Text, iFace)
    End Sub

    ''' <summary>
    ''' The same exclusive pair as in jz_EditPeru: one side stays checked.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chk0.CheckedChanged, chk1.CheckedChanged
        If Me.Visible And chkFlg = 0 Then
            chkFlg = 1
            If sender.tag = 0 Then chk1.Checked = Not chk0.Checked
            If sender.tag = 1 Then chk0.Checked = Not chk1.Checked
            ChkColorReset()
            chkFlg = 0
        End If
    End Sub

    Private Sub txtName_GotFocus(sender As Object, e As EventArgs) Handles txtName0.GotFocus, txtName1.GotFocus
        ' Selecting all on focus lets typing replace the whole name.
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter proposes a short name from the full name; pressed again it offers the other part.
    ''' </summary>
    Private Sub txtName_KeyUp(sender As Object, e As KeyEventArgs) Handles txtName0.KeyUp, txtName1.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Name2Change()
        txtName1.Text = EADat(SelCmbID).A_Name(1)
    End Sub
End Class
