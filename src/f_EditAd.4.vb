' Handles the controls of an admiral edit form and writes their values into the record being
' edited in EADat. Ability points move between the six abilities and a shared bonus pool, either
' by clicking a bar or with +/- buttons that auto-repeat through a timer while held; DispBar
' redraws a bar and its labels after each change. Randomize, reset and preset buttons set
' checkboxes or regenerate names, faces and stats from the AMst master list. Text and combo
' handlers copy edits into EADat only once the form is visible.
Imports privaza.m_Data
Imports privaza.m_Common
Imports privaza.m_Graphics
Imports privaza.m_Music
Imports privaza.m_Utility
Imports privaza.m_Math
Imports privaza.m_3DMapJikken
Imports privaza.m_frmShow

Partial Public Class f_EditAd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws one ability bar for a proposed value pX (a 0–100 scale) and stores the clamped value
    ''' in prAbi(1, pNum); row 0 of prAbi is the floor the value cannot go under. The bar is drawn
    ''' in two parts: the base part from prAbi(0), then the added part from base to the new value.
    ''' Pixel scaling uses Bar00's width and height for whichever bar was clicked.
    ''' </summary>
    Public Sub DispBar(ByVal sender As Object, ByVal pX As Single)
        DoubleBuffered = True
        'バーの状態を描く
        Dim imgBar As Image
        Dim p1 As Integer, pX1 As Single, pX2 As Single
        With sender

            ' The ability index comes from the control name's trailing digit pair; for Bar30 the
            ' pair is "30" and its first digit gives pNum 3.
            Dim fName$ = fRight(sender.name, 2)
            Dim pNum = CInt(fLeft(fName, 1))

            Dim pAbiN As Integer = 0
            Dim rp = CInt(pX)
            ' The upper bound is the current value plus the bonus still unspent, so a bar cannot
            ' take more points than the pool holds.
            rMinMax(rp, prAbi(0, pNum), ABonus(1) + prAbi(1, pNum))
            ' A base at or under 100 also caps the value at 100; a base already above 100 keeps
            ' only the bonus-based cap.
            If prAbi(0, pNum) <= 100 Then rMinMax(rp, prAbi(0, pNum), 100)
            prAbi(1, pNum) = rp

            ' The bonus pool is recomputed only after the new value is stored, so the labels below
            ' show the remainder after this change.
            ChkBonusZan()
            Dim pBar As PictureBox = CType(sender, PictureBox)
            Dim iBitmap As New Bitmap(pBar.Width, pBar.Height)

            g = Graphics.FromImage(iBitmap)
            imgBar = GBar2(pNum, 0)

            pX1 = (prAbi(0, pNum)) * (Bar00.Width / 100)
            GDraw_SimplePos_W3(g, pX1, imgBar, Bar00.Height)
            '増減で+-を描く
            pX2 = rp * (Bar00.Width / 100) - pX1
            imgBar = GBar2(pNum, 1)
            GDraw_SimplePos_W4(g, pX1, imgBar, 0, pX2, Bar00.Height)

            Dim lnPos As vXyz
            ' The three white lines sit at a quarter, half and three quarters of the bar width.
            lnPos.x = Bar00.Width \ 4
            lnPos.y = Bar00.Height
            p.Color = Color.White

            For p1 = 1 To 3
                g.DrawLine(p, lnPos.x * p1, 0, lnPos.x * p1, lnPos.y)
            Next
            pBar.BackgroundImage = iBitmap

            Dim strP As String = "  " & RetStr(rp, 3, " ")
            lAbi(pNum).Text = reAbiName(pNum, 2) & strP
        End With
        lBonus.Text = CStr(ABonus(1))
        ' The total is prTotal plus the points spent so far, which is the full bonus minus what
        ' remains.
        lAbiTotal.Text = CStr(prTotal + (ABonus(0) - ABonus(1)))
    End Sub

    ''' <summary>
    ''' Sums each ability's gain over its base into p2 through sKa, then sets the remaining bonus
    ''' ABonus(1) to the full bonus ABonus(0) less that sum.
    ''' </summary>
    Public Sub ChkBonusZan()
        Dim p1%
        Dim p2% = 0
        For p1 = 0 To 5
            sKa(p2, prAbi(1, p1) - prAbi(0, p1))
        Next
        ABonus(1) = ABonus(0) - p2
    End Sub

    Private Sub Bar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bar00.MouseUp,
     Bar10.MouseUp, Bar20.MouseUp, Bar50.MouseUp, Bar40.MouseUp, Bar30.MouseUp
        Call SetClDr(clPos(1), e)

        ' Converts the click position to a percentage of the bar width; a click at x=150 on a
        ' 200-pixel bar gives 75.
        Dim pX1 As Integer = CInt(e.X / Bar00.Width * 100)
        DispBar(sender, pX1)

        Call crDrReset(clPos, e)

        drFlg = 0
    End Sub

    Private Sub buAbiReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buAbiReset.Click

        ResetBonusAbi(EdAID(SelCmbID))
    End Sub

    Private Sub buAbiEdiReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buAbiEdiReset.Click
        ResetAbi(EdAID(SelCmbID))
    End Sub

    Private Sub buRamdom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buRamdom.Click

        If cb_Name.Checked = True Then NameChange()

        ' Gender is drawn here only when names are not randomized, because NameChange sets cmbSex
        ' itself from the chosen name's master.
        If cb_Gender.Checked = True And cb_Name.Checked = False Then
            cmbSex.SelectedIndex = rRndCI(1, 0)
        End If

        If cb_FaceFile.Checked = True Then FaceChange()

        If cb_Rank.Checked = True Then
            cmbRank.SelectedIndex = rRndCI(15, 0)
        End If
        If cb_Atb1.Checked = True Then
            CmbAtb1.SelectedIndex = rRndCI(CmbAtb1.Items.Count - 1, 0)
        End If
        If cb_Abi.Checked = True Then ResetBonusAbi(EdAID(SelCmbID))
        If cb_EMark.Checked = True Then
            cmbEMark.SelectedIndex = rRndCI(cmbEMark.Items.Count - 1, 0)
        End If
        If cb_FSkill.Checked = True Then ResetBonusFs(EdAID(SelCmbID))

        se_Qui("402", 1)
        SetCmbT_s()
        DispAdmiral(EdAID(SelCmbID))
    End Sub

    ''' <summary>
    ''' Returns an empty string for a negative master index; otherwise splits that master's full
    ''' name.
    ''' </summary>
    Function reNameFastorLast_Ai(ByVal pAi As Long, Optional ByVal pflg As Integer = 0)
        Dim Mn = ""
        If pAi < 0 Then Return Mn
        Return reNameFastorLast(AMst(pAi).A_Name(0), pflg)
    End Function

    ''' <summary>
    ''' Splits a name at "・": flag 0 returns the part before it, flag 1 the part after. For "A・B"
    ''' those are "A" and "B"; a name with no separator is returned whole for both flags.
    ''' </summary>
    Function reNameFastorLast(ByVal pName As String, Optional pflg As Integer = 0) As String
        Dim rM As String = ""
        If pName = "" Then Return rM
        Dim v1 As Integer = InStr(pName, "・")
        Dim v2 As String
        Dim v3 As String
        If v1 > 0 Then
            v2 = fLeft(pName, v1 - 1)
            v3 = Mid(pName, v1 + 1)
        Else
            v2 = pName
            v3 = pName
        End If
        rM = v2
        Select Case pflg
            Case 1
                rM = v3
        End Select
        Return rM
    End Function

    ''' <summary>
    ''' Picks the short name from the full name in txtName0, or from a random master's name when it
    ''' is empty. The last part is used, with a 30% chance of the first part, and the first part is
    ''' forced if txtName1 already holds the last part.
    ''' </summary>
    Private Sub Name2Change()

        Dim pName = txtName0.Text

        If pName = "" Then pName = retName_Ai(rRndCI(UBound(AMst), 0), 5)

        Dim fName As String = reNameFastorLast(pName)
        Dim lName As String = reNameFastorLast(pName, 1)

        pName = lName
        If rTrue(0.3) Then pName = fName

        If txtName1.Text = lName Then pName = fName

        EADat(SelCmbID).A_Name(1) = pName
    End Sub


    Private Sub NameChange()

        ' sCnt is lowered by one before the equality test below, so starting at 2, a first name
        ' equal to the last name causes at most one re-draw.
        Dim sCnt As Integer = 2
Start:
        Dim si0 As Long, si1 As Long
        Dim rch(0) As Long
        Dim idx As Long
        If cb_Gender.Checked = True Then
            si0 = rRndCI(UBound(AMst), 0)
        Else
            ' Collects the indices of masters whose gender matches cmbSex and draws one of them;
            ' with no match, rch keeps its single element 0.
            idx = 0
            For p1 As Integer = 0 To UBound(AMst)
                If cmbSex.SelectedIndex = AMst(p1).C_Gender Then
                    ReDim Preserve rch(idx)
                    rch(idx) = p1
                    sKa(idx, 1)
                End If
            Next
            idx = rRndCI(UBound(rch), 0)
            si0 = rch(idx)
        End If
        ' The last name comes from an independent random master of any gender, so full names mix
        ' two masters.
        si1 = rRndCI(UBound(AMst), 0)

        Dim mySex% = AMst(si0).C_Gender

        Dim fName$ = reNameFastorLast_Ai(si0)
        Dim lName$ = reNameFastorLast_Ai(si1, 1)
        sKa(sCnt, -1)
        If fName = lName And sCnt > 0 Then GoTo Start

        Dim bName = fName & "・" & lName

        EADat(SelCmbID).A_Name(0) = bName
        txtName0.Text = bName
        bName = lName
        If rTrue(0.3) Then bName = fName
        EADat(SelCmbID).A_Name(1) = bName
        cmbSex.SelectedIndex = mySex
        txtName1.Text = bName
    End Sub

    ''' <summary>
    ''' Looks for a random master of the same side and gender whose face file does not contain "00".
    ''' Each miss or "00" hit lowers tryCnt from 15; reaching 0 marks the search as exhausted.
    ''' </summary>
    Private Sub FaceChange()
        Dim faceFile = ""
        Dim tryCnt% = 15
        Dim si0 As Long
        Do
            si0 = rRndCI(UBound(AMst), 0)
            With AMst(si0)
                If .A_Side = cmbSide.SelectedIndex And .C_Gender = cmbSex.SelectedIndex Then
                    faceFile = .C_FaceFile
                    If InStr(faceFile, "00") > 0 Then
                        sKa(tryCnt, -1)
                        Continue Do
                    Else
                        Exit Do
                    End If
                End If
            End With
            If tryCnt > 0 Then
                sKa(tryCnt, -1)
                Continue Do
            Else
                Exit Do
            End If
        Loop
        ' On exhaustion the face file name is built from the side index, a random number formatted
        ' by RetStr0, and Ff_Ext.
        If tryCnt = 0 Then faceFile = cmbSide.SelectedIndex & RetStr0(rRndCI(9, 0), 3) & Ff_Ext
        EADat(SelCmbID).C_FaceFile = faceFile
    End Sub

    Private Sub buReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buReset.Click

        ' Get_cbDat runs before Dispose, while the checkbox controls still exist; then the form is
        ' reopened.
        Get_cbDat()
        Dispose()
        f_EditAdShow()
    End Sub

    Private Sub buFskEdiReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buFsEdiReset.Click
        ResetFs(EdAID(SelCmbID))
    End Sub

    Private Sub buFskReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buFsReset.Click
        ResetBonusFs(EdAID(SelCmbID))
    End Sub

    Private Sub buAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles bu00.Click, bu01.Click, bu11.Click, bu10.Click, bu21.Click, bu20.Click,
        bu51.Click, bu50.Click, bu41.Click, bu40.Click, bu31.Click, bu30.Click
        buAbi_PluMi(sender)
    End Sub

    ''' <summary>
    ''' Moves one point between an ability and the bonus pool, in the direction given by the
    ''' button's Tag (+1 or -1). Increases need bonus left and a value under 100; decreases need
    ''' some bonus spent and a value above its base.
    ''' </summary>
    Private Sub buAbi_PluMi(ByVal sender As Object)
        Dim fName$ = fRight(sender.name, 2)
        Dim pNum = CInt(fLeft(fName, 1))
        Dim pTag% = sender.tag
        If pTag = 1 And ABonus(1) = 0 Then Return
        If pTag = -1 And ABonus(1) = ABonus(0) Then Return
        If pTag = 1 And prAbi(1, pNum) >= 100 Then Return
        If pTag = -1 And prAbi(1, pNum) = prAbi(0, pNum) Then Return
        sKa(prAbi(1, pNum), pTag)
        sKa(ABonus(1), -pTag)
        DispAdmiral(EdAID(SelCmbID))
    End Sub

    Private Sub buAbi_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles bu00.MouseDown, bu01.MouseDown, bu11.MouseDown, bu10.MouseDown, bu21.MouseDown,
                bu20.MouseDown, bu51.MouseDown, bu50.MouseDown, bu41.MouseDown, bu40.MouseDown,
                bu31.MouseDown, bu30.MouseDown
        ' Keeps the pressed button so timer ticks can repeat its step while the mouse is held.
        pr_Sender = sender
        fE_Tim_Abi.Enabled = True
    End Sub

    Private Sub buAbi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles bu00.MouseUp, bu01.MouseUp, bu11.MouseUp, bu10.MouseUp, bu21.MouseUp,
                bu20.MouseUp, bu51.MouseUp, bu50.MouseUp, bu41.MouseUp, bu40.MouseUp,
                bu31.MouseUp, bu30.MouseUp
        ' Releasing restores the starting speed; the Click that follows the release still applies
        ' one more step.
        fE_Tim_Abi.Enabled = False
        pr_Cnt = 1
        fE_Tim_Abi.Interval = timInterval
    End Sub

    Private Sub Tim_Abi_Tick(sender As Object, e As EventArgs) Handles fE_Tim_Abi.Tick
        ' The interval shrinks as pr_Cnt rises from 1 to its cap of 5: with timInterval 400 the
        ' ticks run at 200, 100, 66, 50, then stay at 40.
        fE_Tim_Abi.Interval = timInterval \ (pr_Cnt + pr_Cnt)
        buAbi_PluMi(pr_Sender)
        sKa(pr_Cnt, 1)
        rMinMax(pr_Cnt, 1, 5)
    End Sub

    Private Sub buFsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles buFs01.Click, buFs00.Click, buFs11.Click, buFs10.Click, buFs21.Click, buFs20.Click,
                buFs51.Click, buFs50.Click, buFs41.Click, buFs40.Click, buFs31.Click, buFs30.Click
        buFs_PluMi(sender)
    End Sub

    ''' <summary>
    ''' Same guards as buAbi_PluMi, but on the skill arrays prFs and FsBonus, and each step moves 10
    ''' points.
    ''' </summary>
    Private Sub buFs_PluMi(ByVal sender As System.Object)
        Dim fName$ = fRight(sender.name, 2)
        Dim pNum = CInt(fLeft(fName, 1))
        Dim pTag% = sender.tag
        If pTag = 1 And FsBonus(1) = 0 Then Return
        If pTag = -1 And FsBonus(1) = FsBonus(0) Then Return
        If pTag = 1 And prFs(1, pNum) >= 100 Then Return
        If pTag = -1 And prFs(1, pNum) = prFs(0, pNum) Then Return
        sKa(prFs(1, pNum), pTag * 10)
        sKa(FsBonus(1), -pTag * 10)
        DispAdmiral(EdAID(SelCmbID))
    End Sub

    Private Sub txtName0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName0.TextChanged
        ' Skipped while the form is hidden, so filling the controls during load does not write
        ' back into EADat.
        If Visible = False Then Exit Sub
        EADat(EdAID(SelCmbID)).A_Name(0) = txtName0.Text
        SetCmbT_s()
    End Sub

    Private Sub txtName1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName1.TextChanged
        If Visible = False Then Exit Sub
        EADat(EdAID(SelCmbID)).A_Name(1) = txtName1.Text
        SetCmbT_s()
    End Sub


    ''' <summary>
    ''' Copies the screen values into the given record. Both rank IDs get the combo's rank, and the
    ''' credit comes from the rank table for the record's side, with pr_CreSa added to the second
    ''' credit.
    ''' </summary>
    Private Sub pprADheGamendata(ByRef pprAD As AdmiralMst)
        With pprAD
            .A_Name(0) = txtName0.Text
            .A_Name(1) = txtName1.Text
            .C_FaceFile = buFaceFile.Text
            .C_Gender = cmbSex.SelectedIndex
            .B_RankID(0) = cmbRank.SelectedIndex
            .B_RankID(1) = .B_RankID(0)
            .C_Credit(0) = RMst(.B_RankID(0)).B_Raise(.A_Side)
            .C_Credit(1) = .C_Credit(0) + pr_CreSa
            .C_Atb = CmbAtb1.SelectedIndex
            .B_Com(0) = prAbi(1, 0)
            .B_Man(0) = prAbi(1, 1)
            .B_Int(0) = prAbi(1, 2)
            .B_Mob(0) = prAbi(1, 3)
            .B_Att(0) = prAbi(1, 4)
            .B_Def(0) = prAbi(1, 5)
            .D_GrowN = cmbEMark.SelectedIndex
            .D_IcEqN(0) = cmbEq0.Text
            .D_IcEqN(1) = cmbEq1.Text
            For p1 = 0 To 5
                .D_SSkill(p1) = prFs(1, p1)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sets all ten option checkboxes to the button's Tag, then inverts the Tag and swaps the
    ''' button's text and color so the next click does the opposite.
    ''' </summary>
    Private Sub CheBAllChecked(ByVal sender As Object)
        Dim ch As Boolean = sender.tag
        cb_Name.Checked = ch
        cb_FaceFile.Checked = ch
        cb_Gender.Checked = ch
        cb_Rank.Checked = ch
        cb_Atb1.Checked = ch
        cb_Abi.Checked = ch
        cb_EMark.Checked = ch
        cb_EqN1.Checked = ch
        cb_EqN2.Checked = ch
        cb_FSkill.Checked = ch
        ch = Not ch
        sender.tag = ch
        sender.text = IIf(ch, "全付", "全解")
        sender.backcolor = IIf(ch, Color.Pink, Color.PaleTurquoise)
    End Sub

    Private Sub buChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buChk0.Click
        CheBAllChecked(sender)
    End Sub


    Private Sub cmbSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSex.SelectedIndexChanged
        If Visible Then EADat(EdAID(SelCmbID)).C_Gender = cmbSex.SelectedIndex
    End Sub

    Private Sub cmbEMark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEMark.SelectedIndexChanged
        If Visible Then EADat(EdAID(SelCmbID)).D_GrowN = cmbEMark.SelectedIndex
    End Sub

    ''' <summary>
    ''' Puts character i+1 of the string into element i, so a string of 0s and 1s fills the array
    ''' one flag per element.
    ''' </summary>
    Private Sub StrtoArrSet(ByVal pstr As String, ByRef pArr() As Object)
        For p1 = 0 To UBound(pArr)
            pArr(p1) = Mid(pstr, p1 + 1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Cycles the button through three presets using its Tag; fPlMod moves the Tag on within mM.
    ''' Element 1 of agh is not read by any checkbox.
    ''' </summary>
    Private Sub buChk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buChk1.Click
        Const mM As Integer = 3
        Dim agh(10)
        Dim ty As Integer = sender.tag
        Dim btnText As String = ""
        Select Case ty
            Case 0
                agh(0) = 0
                agh(1) = 0
                agh(1) = 0
                agh(3) = 0
                agh(4) = 1
                agh(5) = 1
                agh(6) = 1
                agh(7) = 1
                agh(8) = 1
                agh(9) = 1
                agh(10) = 1
                btnText = ">人物"

            Case 1
                ' Preset 1 turns on name, face file and gender (elements 0, 2 and 3) and turns off
                ' the rest.
                Dim st$ = "11110000000"
                StrtoArrSet(st, agh)
                btnText = ">能力"
            Case 2
                ' Preset 2 turns on only ability and skill (elements 6 and 10).
                Dim st$ = "00000010001"
                StrtoArrSet(st, agh)
                btnText = ">基本"
        End Select

        ' Each element holds a number or a "0"/"1" string; both convert to Boolean for Checked.
        cb_Name.Checked = agh(0)
        cb_FaceFile.Checked = agh(2)
        cb_Gender.Checked = agh(3)
        cb_Rank.Checked = agh(4)
        cb_Atb1.Checked = agh(5)
        cb_Abi.Checked = agh(6)
        cb_EMark.Checked = agh(7)
        cb_EqN1.Checked = agh(8)
        cb_EqN2.Checked = agh(9)
        cb_FSkill.Checked = agh(10)
        sender.text = btnText : sender.tag = fPlMod(ty, 1, mM)
    End Sub

    Private Sub buAmstSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buAmstSave.Click
        ' EADat holds the one record being edited, AMst(EA_SelAi). Only a master one is copied.
        For p1 = 0 To UBound(EdAID)
            If EA_SelAi > -1 And EA_SelAi < NAMstStartN Then _
                AMst(EA_SelAi) = EADat(EdAID(p1))
        Next
        ' Saves only the master range from 0 to NAMstStartN - 1.
        SaveAMst(0, NAMstStartN - 1)
    End Sub

    Private Sub tData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tData.TextChanged
        If Me.Visible = False Then Exit Sub
        EADat(EdAID(SelCmbID)).C_History = tData.Text
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        ' Lets a click on the label toggle the checkbox as well.
        cb_0Base.Checked = Not cb_0Base.Checked
    End Sub
End Class
