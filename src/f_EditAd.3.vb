' Runs the admiral edit form. StartSettei cuts the working list EADat to one record. That record
' is either freshly generated or, when EA_HenMode is 1, copied from an existing AMst entry.
' StartSettei then fills the side, rank, attribute and admiral combos. EdAID maps each CmbT_s
' position to an EADat index and SelCmbID holds the current position, so the combo handlers write
' through EADat(EdAID(SelCmbID)) and then rebuild CmbT_s so its summary text follows the edit. The
' side, rank and group handlers act only while the form is visible and ClFlg is 0, so the fills
' done during setup do not write back. Checkbox choices persist between openings through the
' EA_cb_ fields, which SetZero reads and a user close writes.
Imports System.IO

Partial Public Class f_EditAd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a close started by the user asks for confirmation. Closes started by code or by Windows
    ''' skip both the prompt and the checkbox write-back, and so does the close that Mono raises
    ''' after Dispose.
    ''' </summary>
    Public Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim msg As String
        If e.CloseReason = CloseReason.UserClosing And Not IsDisposed Then
            msg = "提督情報を保存せずに登録画面を閉じます。" & NL(1) & "よろしいですか？"
            Show_fMsg(msg, 1, 1, -1, -1, "001", 0, "", 1, "")
            ' When the message dialog reports 2, the close is cancelled before the checkbox
            ' states are stored and before Dispose runs.
            If fMsgP.rOkFlg = 2 Then
                e.Cancel = True
                Exit Sub
            End If

            ' The checkbox states are copied to the EA_cb_ fields before Dispose, so SetZero can
            ' restore them the next time the form is set up.
            Get_cbDat()
            Me.Dispose()
        End If

    End Sub

    Private Sub Get_cbDat()
        EA_cb_Name = cb_Name.Checked
        EA_cb_Gender = cb_Gender.Checked
        EA_cb_FaceFile = cb_FaceFile.Checked
        EA_cb_Rank = cb_Rank.Checked
        EA_cb_Atb1 = cb_Atb1.Checked
        EA_cb_Abi = cb_Abi.Checked
        EA_cb_0Base = cb_0Base.Checked
    End Sub

#Region "初期設定関係"

    ''' <summary>
    ''' Order matters: SetZero fills the combos and control arrays first, then slot 0 gets a new id
    ''' and random values, and only then, in edit mode 1, is that slot overwritten from
    ''' AMst(EA_SelAi). SetList and DispAdmiral run last so they show the finished record.
    ''' </summary>
    Public Sub StartSettei()
        SetZero()

        pr_Fol = "SaveD"
        pr_fName = "NAMst.dat"
        If EdiMode = 1 Then
            pr_Fol = "fm"
            pr_fName = "AMst.dat"
            CmbT_s.Visible = True
        End If

        ' ReDim Preserve to 0 drops every record after the first; the Initialize calls then reset
        ' that slot and each of its icon entries.
        ReDim Preserve EADat(0)
        EADat(0).Initialize()
        For i = 0 To UBound(EADat(0).iconD)
            EADat(0).iconD(i).initiaalize()
        Next i

        EADatSyokika(0)
        Select Case EA_HenMode
            Case 0
            Case 1
                ReadEADHensyu(EA_SelAi)
                ResetAbi(0)
                ResetFs(0)

                ' pr_CreSa is the gap between the two credit slots, for example 500 and 300 give
                ' 200, then passed through rMinMax with 0 as the lower bound.
                pr_CreSa = AMst(EA_SelAi).C_Credit(1) - AMst(EA_SelAi).C_Credit(0)
                rMinMax(pr_CreSa, 0, pr_CreSa)

        End Select

        SetList()
        DispAdmiral(EdAID(0))

    End Sub

    Public Sub SetZero()
        ' SetCmbSide must run before SetCmbRank, because the rank labels read the side from
        ' cmbSide.SelectedIndex.
        SetCmbSide()
        SetCmbRank()

        For i = 0 To UBound(lAbi)
            ' Controls are bound by name, so index 3 picks label lAbi3 and picture box Bar30; the
            ' bounds of lAbi and iBar must match the controls on the form.
            lAbi(i) = CType(Me.Controls("lAbi" & i), Label)
            iBar(i) = CType(Me.Controls("Bar" & i & "0"), PictureBox)
        Next i

        For i = 0 To UBound(prAD)
            prAD(i).Initialize()
        Next i
        buAbiReset.ForeColor = Color.White
        buAbiEdiReset.ForeColor = Color.White
        buFsReset.ForeColor = Color.White
        buFsEdiReset.ForeColor = Color.White

        If EdiMode = 1 Then CmbT_s.Enabled = True

        ' Both rows of prAbi are cleared here; ReadEADHensyu later refills row 0 from the edited
        ' record.
        For i = 0 To UBound(prAbi, 2)
            prAbi(0, i) = 0
            prAbi(1, i) = 0
        Next i

        cb_Name.Checked = EA_cb_Name
        cb_Gender.Checked = EA_cb_Gender
        cb_FaceFile.Checked = EA_cb_FaceFile
        cb_Rank.Checked = EA_cb_Rank
        cb_Atb1.Checked = EA_cb_Atb1
        cb_Abi.Checked = EA_cb_Abi
        cb_0Base.Checked = EA_cb_0Base

    End Sub

    Public Sub SetList()
        SetCmbT_s()
        SetCmbAtb()

    End Sub

    Public Sub SetCmbT_s()
        Dim arr() As String
        ' EdAID is rebuilt alongside the text list, with EdAID(aNum) set to i for each record, so
        ' position k of CmbT_s maps to EADat index EdAID(k).
        Erase EdAID
        Dim aNum As Integer = 0
        For i = 0 To UBound(EADat)
            ReDim Preserve arr(aNum)
            ReDim Preserve EdAID(aNum)
            EdAID(aNum) = i
            ' Each entry joins side, area, second name, rank name and attribute name, separated by
            ' full-width spaces.
            sKa(arr(aNum), RetSide(EADat(i).A_Side, ""))
            sKa(arr(aNum), "　" & EADat(i).A_GetArea)
            sKa(arr(aNum), "　" & EADat(i).A_Name(1))
            sKa(arr(aNum), RMst(EADat(i).B_RankID(0)).A_Name)
            sKa(arr(aNum), "　　" & AtbMst(EADat(i).C_Atb).Name)
            sKa(aNum, 1)
        Next
        CmbT_s.Items.Clear()
        CmbT_s.Items.AddRange(arr)
        ' The record is redrawn before SelectedIndex is set, and only while the form is visible;
        ' SelCmbID has to be a valid position after the rebuild.
        If Me.Visible Then DispAdmiral(EdAID(SelCmbID))
        CmbT_s.SelectedIndex = SelCmbID

    End Sub

    Public Sub SetCmbAtb()
        SetCmbAtb0()
        SetCmbAtb1()

    End Sub

    Public Sub SetCmbAtb0()
        Dim ar() As String

        For i = 0 To UBound(iAtbMst)
            ReDim Preserve ar(i)
            sKa(ar(i), iAtbMst(i).Name & "系")
        Next
        CmbAtb0.Items.Clear()
        CmbAtb0.Items.AddRange(ar)
        ' The combo position is taken as the iAtbID, and SerchCmbAtb1 reads it back as an index
        ' into iAtbMst, so position k of CmbAtb0 stands for the group whose iAtbID is k.
        CmbAtb0.SelectedIndex = AtbMst(EADat(EdAID(SelCmbID)).C_Atb).iAtbID

    End Sub

    Public Sub SetCmbAtb1()
        Dim ar() As String

        For i = 0 To UBound(AtbMst)
            Dim kuro As String = ""
            ReDim Preserve ar(i)
            ' Entries whose group iAtbID is odd get a leading full-width space, so groups 1, 3 and
            ' so on appear indented against groups 0, 2 and so on.
            If AtbMst(i).iAtbID Mod 2 = 1 Then kuro = "　"
            sKa(ar(i), kuro & AtbMst(i).Name)
        Next
        CmbAtb1.Items.Clear()
        CmbAtb1.Items.AddRange(ar)
        ' C_Atb is an index into AtbMst, so it is also the CmbAtb1 position.
        CmbAtb1.SelectedIndex = EADat(EdAID(SelCmbID)).C_Atb

    End Sub

    Public Sub SerchCmbAtb1()

        Dim i0 As Integer = iAtbMst(CmbAtb0.SelectedIndex).iAtbID
        ' Selects the first AtbMst entry of the chosen group; if no entry has that iAtbID, CmbAtb1
        ' keeps its current selection.
        For i = 0 To UBound(AtbMst)
            If i0 = AtbMst(i).iAtbID Then
                CmbAtb1.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

    Public Sub SetCmbSide()
        Dim ar() As String

        For i = 0 To 1
            ReDim Preserve ar(i)
            Dim kuro As String = ""
            sKa(ar(i), kuro & RetSide(i, "軍"))
        Next
        cmbSide.Items.Clear()
        cmbSide.Items.AddRange(ar)
        cmbSide.SelectedIndex = EA_SelSide

    End Sub

    Public Sub SetCmbRank()
        Dim kiS As Integer = cmbSide.SelectedIndex
        Dim ar() As String

        ' Ranks 0 to 15 are listed; each label is the rank name padded to 4 plus the raise for the
        ' selected side padded to 7, and a rank whose salary on that side is 0 gets an empty
        ' label.
        For i = 0 To 15
            ReDim Preserve ar(i)
            Dim s As String = ""

            With RMst(i)
                s = RetStr(.A_Name, 4, "　") & "　" & RetStr(ReConma(.B_Raise(kiS), "", 0), 7, " ")
                If .B_Salary(kiS) = 0 Then s = ""
            End With
            sKa(ar(i), s)

        Next

        ' The old selection index is kept across the refill; if it lands on an empty label,
        ' SelectedIndex is passed to sKa so the empty row does not stay chosen.
        Dim num As Integer = cmbRank.SelectedIndex
        cmbRank.Items.Clear()
        cmbRank.Items.AddRange(ar)
        cmbRank.SelectedIndex = num

        If cmbRank.Text = "" Then
            With cmbRank
                sKa(.SelectedIndex, 1)
            End With
        End If

    End Sub

    Private Sub CmbSide_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSide.SelectedIndexChanged

        If Me.Visible And ClFlg = 0 Then
            ' The record takes the side first: SetCmbRank's rank change redraws the screen from it.
            EADat(EdAID(SelCmbID)).A_Side = cmbSide.SelectedIndex
            SetCmbRank()
        End If
        ' The check box colors are redrawn on every side change, including the ones made during
        ' setup.
        ChkColorReset()

        If Me.Visible And ClFlg = 0 Then
            With EADat(EdAID(SelCmbID))
                .A_Side = cmbSide.SelectedIndex
                ' EA_SelSide keeps the last chosen side, which SetCmbSide and EADatSyokika use as
                ' the default for the next form and the next new record.
                EA_SelSide = .A_Side
            End With
            SetCmbT_s()
        End If

    End Sub

    Private Sub CmbRank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRank.SelectedIndexChanged

        If Me.Visible And ClFlg = 0 Then
            If cmbRank.Text = "" Then
                With cmbRank
                    sKa(.SelectedIndex, 1)
                End With
            End If

            With EADat(EdAID(SelCmbID))
                ' Both rank slots take the chosen rank, so a record edited here starts with equal
                ' values.
                .B_RankID(0) = cmbRank.SelectedIndex
                .B_RankID(1) = .B_RankID(0)
            End With
            SetCmbT_s()
        End If

    End Sub

#End Region


    Public Sub EADatSyokika(pN As Long)
        Dim tNow As Date = Now
        ' tAll is the second of the day, 0 to 86399, which fits the five digits of the id.
        Dim tAll As Long = tNow.Hour * 60 * 60 + tNow.Minute * 60 + tNow.Second
        Dim sAui As String
        Dim LOOP_TIMES As Integer = 999

        Do
            ' The id joins the two-digit year, the day of year in 3 digits and a 5-digit number;
            ' for example day 7 at 00:01:40 gives tAll 100 and the tail 007 and 00100.
            sAui = Format(tNow, "yy") & RetStr0(tNow.DayOfYear, 3) & RetStr0(tAll, 5)

            Dim num As Long = rAUIDtoAi(sAui)
            ' LOOP_TIMES is stepped down by sKa on each retry; once it is below zero the program
            ' shows a message and End stops the whole application.
            If LOOP_TIMES < 0 Then
                MsgBox("UniID Error!")
                End
            End If

            ' A negative result from rAUIDtoAi ends the search; otherwise the id counts as in use
            ' and tAll is redrawn with rRndCI(99999, 0) for the next try.
            If num < 0 Then
                Exit Do
            End If

            tAll = rRndCI(99999, 0)
            sKa(LOOP_TIMES, -1)
        Loop

        With EADat(pN)
            .A_UniID = sAui
            .B_CanDo = 1

            .A_Side = EA_SelSide
            .A_GetArea = ""

            ' NameChange and FaceChange run before their control values are copied, so the record
            ' takes what they set on the form.
            NameChange()
            .A_Name(0) = txtName0.Text
            .A_Name(1) = txtName1.Text

            ' The rank combo is set first and the record copies its index, keeping form and record
            ' in step.
            cmbRank.SelectedIndex = rRndCI(15, 0)
            .B_RankID(0) = cmbRank.SelectedIndex
            .B_RankID(1) = .B_RankID(0)

            ResetBonusAbi(pN)

            .C_Atb = 0

            .C_Gender = cmbSex.SelectedIndex

            cmbEMark.SelectedIndex = rRndCI(cmbEMark.Items.Count - 1, 0)
            .D_GrowN = cmbEMark.SelectedIndex
            .D_IcEqN(0) = 6
            .D_IcEqN(1) = 0
            ResetBonusFs(pN)

            FaceChange()

            buFaceFile.Text = .C_FaceFile
            .C_GetCnt = 0
            .C_GetPer = 0
            .C_History = ""
        End With

    End Sub


    ''' <summary>
    ''' Fields are taken by position, so the column order in the file must match the order of the
    ''' assignments below; the file is decoded as Shift_JIS.
    ''' </summary>
    Public Sub ReadEADat(pFolName As String, pFileName As String)
        Dim objReader As New StreamReader(pFolName & "/" & pFileName,
            System.Text.Encoding.GetEncoding("shift_jis"))

        Dim decFile As New ArrayList()
        While objReader.Peek() > -1
            decFile.Add(objReader.ReadLine())
        End While

        Dim iN1 As Integer = 0
        For Each sLine As String In decFile
            Dim has As Integer = 0
            Dim REC() As String = sLine.Split(","c)

            ' Reading stops at the first line whose first field is empty, and later lines are
            ' ignored.
            If REC(0) = "" Then Exit For

            ReDim Preserve EADat(iN1)
            EADat(iN1).Initialize()

            With EADat(iN1)
                .A_UniID = REC(has) : sKa(has, 1)
                .B_CanDo = REC(has) : sKa(has, 1)

                .A_Side = REC(has) : sKa(has, 1)
                .A_GetArea = REC(has) : sKa(has, 1)
                .A_Name(0) = REC(has) : sKa(has, 1)
                .A_Name(1) = REC(has) : sKa(has, 1)

                .B_RankID(0) = REC(has) : sKa(has, 1)
                ' Rank 16, or rank 1 on side 1, is redrawn with rRndCI(15, 0) until neither holds;
                ' a side 1 record read with rank 1 keeps drawing while the draw is 1.
                Do
                    If .B_RankID(0) = 16 Then
                        .B_RankID(0) = rRndCI(15, 0)
                    ElseIf .B_RankID(0) = 1 And .A_Side = 1 Then
                        .B_RankID(0) = rRndCI(15, 0)
                    Else
                        Exit Do
                    End If
                Loop
                .B_RankID(1) = .B_RankID(0)
                ' Only sides 0 and 1 get credit; both slots start at the raise of the rank on that
                ' side, for example rank 5 on side 0 takes RMst(5).B_Raise(0).
                If .A_Side <= 1 Then
                    .C_Credit(0) = RMst(.B_RankID(0)).B_Raise(.A_Side)
                    .C_Credit(1) = .C_Credit(0)
                End If

                .B_Com(0) = REC(has) : sKa(has, 1)
                .B_Man(0) = REC(has) : sKa(has, 1)
                .B_Int(0) = REC(has) : sKa(has, 1)
                .B_Mob(0) = REC(has) : sKa(has, 1)
                .B_Att(0) = REC(has) : sKa(has, 1)
                .B_Def(0) = REC(has) : sKa(has, 1)
                ABonus(0) = 0
                ABonus(1) = 0

                .C_Atb = REC(has) : sKa(has, 1)

                .C_Gender = REC(has) : sKa(has, 1)

                .D_GrowN = REC(has) : sKa(has, 1)

                .D_IcEqN(0) = REC(has) : sKa(has, 1)
                .D_IcEqN(1) = REC(has) : sKa(has, 1)

                For i = 0 To UBound(.D_SSkill)
                    .D_SSkill(i) = REC(has) : sKa(has, 1)
                Next
                FsBonus(0) = 0
                FsBonus(1) = 0

                .C_FaceFile = REC(has) : sKa(has, 1)
                .C_GetCnt = REC(has) : sKa(has, 1)
                .C_GetPer = REC(has) : sKa(has, 1)
                .C_History = REC(has) : sKa(has, 1)
            End With
            sKa(iN1, 1)
        Next

        objReader.Close()
    End Sub

    Private Sub ReadEADHensyu(pAi As Long)

        ' -1 means no source record, leaving slot 0 as EADatSyokika generated it.
        If pAi = -1 Then Exit Sub

        With AMst(pAi)
            With EADat(0)
                .A_UniID = AMst(pAi).A_UniID
                .B_CanDo = AMst(pAi).B_CanDo

                .A_Side = AMst(pAi).A_Side
                .A_GetArea = AMst(pAi).A_GetArea
                .A_Name(0) = AMst(pAi).A_Name(0)
                .A_Name(1) = AMst(pAi).A_Name(1)

                .B_RankID(0) = AMst(pAi).B_RankID(0)
                .B_RankID(1) = AMst(pAi).B_RankID(1)
                .C_Credit(0) = AMst(pAi).C_Credit(0)
                .C_Credit(1) = AMst(pAi).C_Credit(1)

                .B_Com(0) = AMst(pAi).B_Com(0)
                .B_Man(0) = AMst(pAi).B_Man(0)
                .B_Int(0) = AMst(pAi).B_Int(0)
                .B_Mob(0) = AMst(pAi).B_Mob(0)
                .B_Att(0) = AMst(pAi).B_Att(0)
                .B_Def(0) = AMst(pAi).B_Def(0)

                ' Row 0 of prAbi and prFs takes the loaded values and row 1 of prAbi starts at
                ' zero, as the base for the ResetAbi and ResetFs calls that follow in StartSettei.
                prAbi(0, 0) = .B_Com(0)
                prAbi(0, 1) = .B_Man(0)
                prAbi(0, 2) = .B_Int(0)
                prAbi(0, 3) = .B_Mob(0)
                prAbi(0, 4) = .B_Att(0)
                prAbi(0, 5) = .B_Def(0)
                For i = 0 To UBound(prAbi, 2)
                    prAbi(1, i) = 0
                Next
                ABonus(0) = 0
                ABonus(1) = 0

                .C_Atb = AMst(pAi).C_Atb

                .C_Gender = AMst(pAi).C_Gender

                .D_GrowN = AMst(pAi).D_GrowN

                .D_IcEqN(0) = AMst(pAi).D_IcEqN(0)
                .D_IcEqN(1) = AMst(pAi).D_IcEqN(1)

                For i = 0 To UBound(.D_SSkill)
                    .D_SSkill(i) = AMst(pAi).D_SSkill(i)
                    prFs(0, i) = .D_SSkill(i)
                Next
                FsBonus(0) = 0
                FsBonus(1) = 0

                .C_FaceFile = AMst(pAi).C_FaceFile
                .C_GetCnt = AMst(pAi).C_GetCnt
                .C_GetPer = AMst(pAi).C_GetPer
                .C_History = AMst(pAi).C_History
            End With
        End With

    End Sub

    Private Sub CmbAtb0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbAtb0.SelectedIndexChanged
        ' The CmbAtb1 handler sets pr_atbFlg while it moves CmbAtb0; this event then clears the
        ' flag and exits once, so SerchCmbAtb1 does not push the selection back.
        If pr_atbFlg Then
            pr_atbFlg = False
            Exit Sub
        End If

        If Me.Visible And ClFlg = 0 Then
            SerchCmbAtb1()
        End If

    End Sub

    Private Sub CmbAtb1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbAtb1.SelectedIndexChanged
        If pr_atbFlg Then
            pr_atbFlg = False
            Exit Sub
        End If

        pr_atbFlg = True

        With EADat(EdAID(SelCmbID))
            .C_Atb = CmbAtb1.SelectedIndex

            ' ClFlg is 1 while CmbAtb0 is moved here, a second guard against the group handler
            ' acting on this change.
            ClFlg = 1

            CmbAtb0.SelectedIndex = AtbMst(.C_Atb).iAtbID

            ClFlg = 0

            SetCmbT_s()
        End With

        ' The flag is cleared again in case CmbAtb0 already showed that group and raised no event.
        pr_atbFlg = False

    End Sub

    Private Sub CmbT_s_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbT_s.SelectedIndexChanged
        If Me.Visible = False Then Exit Sub

        ' The record at the old SelCmbID is passed before SelCmbID moves; a position of -1, as
        ' while the list is cleared, leaves SelCmbID unchanged.
        pprADheGamendata(EADat(EdAID(SelCmbID)))
        If CmbT_s.SelectedIndex > -1 Then
            SelCmbID = CmbT_s.SelectedIndex
        End If

    End Sub

    Private Sub ChkColorReset()
        ' Unchecked boxes show AColor(2); a checked chk0 shows AColor(0) and a checked chk1 shows
        ' AColor(1).
        chk0.BackColor = AColor(2)
        chk1.BackColor = AColor(2)
        If chk0.Checked Then chk0.BackColor = AColor(0)
        If chk1.Checked Then chk1.BackColor = AColor(1)
    End Sub
End Class
