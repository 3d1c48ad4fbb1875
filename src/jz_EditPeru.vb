''' <summary>
''' Edits the commander list read from fm/AMst.dat; EditAMst holds every record, while EdAID maps
''' each CmbT_s row to its EditAMst index.
''' </summary>
Public Class jz_EditPeru
    Private EditAMst() As AdmiralMst
    Private EdAID() As Integer
    Private SelCmbID As Integer
    Private ClFlg As Integer
    Private chkFlg As Integer

    ''' <summary>
    ''' Closing by the user disposes the form, so a closed editor is not reused and the next edit
    ''' has to start from a new instance.
    ''' </summary>
    Private Sub f_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Call order matters: EditAMst must be filled before SetList, because the combo builders index
    ''' it through EdAID and SelCmbID.
    ''' </summary>
    Public Sub StartSettei()
        ReadEditAMst()
        SetZero()
    End Sub

    Public Sub SetZero()
        SetList()
    End Sub

    Public Sub SetList()
        SetCmbT_s()
        SetCmbAtb()
    End Sub
    ''' <summary>
    ''' Rebuilds the commander combo from EditAMst under the side filter, and rebuilds EdAID at the
    ''' same time so row j maps back to record EdAID(j).
    ''' </summary>
    Public Sub SetCmbT_s()
        Dim j As Integer = 0
        Dim tText() As String
        EdAID = Nothing
        For i = 0 To UBound(EditAMst)
            ' A record passes if its side matches a checked box; when both boxes are checked, or
            ' both are clear, every record is listed.
            If (chk0.Checked And EditAMst(i).A_Side = 0) Or _
               (chk1.Checked And EditAMst(i).A_Side = 1) Or _
               (chk0.Checked = chk1.Checked) Then
                ReDim Preserve tText(j)
                ReDim Preserve EdAID(j)
                EdAID(j) = i
                sKa(tText(j), RetSide(EditAMst(i).A_Side, ""))
                sKa(tText(j), "　" & EditAMst(i).A_GetArea)
                sKa(tText(j), "　" & EditAMst(i).A_Name(1))
                ' The row shows A_Name(1) and B_RankID(1), which ReadEditAMst sets from the file's
                ' second name column and the rank column.
                sKa(tText(j), RMst(EditAMst(i).B_RankID(1)).A_Name)
                With AtbMst(EditAMst(i).C_Atb)
                    sKa(tText(j), "　　" & .Name & "（" & .iAtbName & "系")
                End With
                sKa(j, 1)
            End If
        Next

        CmbT_s.Items.Clear()
        CmbT_s.Items.AddRange(tText)
        ' Setting SelectedIndex raises CmbT_s_SelectedIndexChanged, which reloads the face and,
        ' once the form is shown, the stat panel.
        CmbT_s.SelectedIndex = SelCmbID

        SetFace(EditAMst(EdAID(SelCmbID)).C_FaceFile, EditAMst(EdAID(SelCmbID)).A_Side)
    End Sub

    Public Sub SetCmbAtb()
        SetCmbAtb0()
        SetCmbAtb1()
    End Sub

    Public Sub SetCmbAtb0()
        Dim tText() As String
        For j = 0 To UBound(iAtbMst)
            ReDim Preserve tText(j)
            With iAtbMst(j)
                sKa(tText(j), .Name)
            End With
        Next

        CmbAtb0.Items.Clear()
        CmbAtb0.Items.AddRange(tText)
        ' Picks the group entry whose index equals the iAtbID of the current record's attribute.
        CmbAtb0.SelectedIndex = AtbMst(EditAMst(EdAID(SelCmbID)).C_Atb).iAtbID
    End Sub
    Public Sub SetCmbAtb1()
        Dim tText() As String
        For j = 0 To UBound(AtbMst)
            ReDim Preserve tText(j)
            With AtbMst(j)
                Dim tSpace As String = ""
                ' Attributes with an odd iAtbID are indented by a full-width space; for example,
                ' iAtbID 3 is indented and iAtbID 2 is not.
                If .iAtbID Mod 2 = 1 Then tSpace = "　"
                sKa(tText(j), tSpace & .Name & "（" & .iAtbName & "系")
            End With
        Next

        CmbAtb1.Items.Clear()
        CmbAtb1.Items.AddRange(tText)
        CmbAtb1.SelectedIndex = EditAMst(EdAID(SelCmbID)).C_Atb
    End Sub
    ''' <summary>
    ''' Moves CmbAtb1 to the first AtbMst entry in the group chosen in CmbAtb0; that change then
    ''' runs CmbAtb1_SelectedIndexChanged, which stores it in the record.
    ''' </summary>
    Public Sub SerchCmbAtb1()
        Dim tAtbID0 As Integer = iAtbMst(CmbAtb0.SelectedIndex).iAtbID
        For j = 0 To UBound(AtbMst)
            If tAtbID0 = AtbMst(j).iAtbID Then
                CmbAtb1.SelectedIndex = j
                Exit For

            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads every line of the file as Shift_JIS into EditAMst, one record per line, with
    ''' comma-separated columns.
    ''' </summary>
    Public Sub ReadEditAMst()
        Dim cFName As String = "fm/AMst.dat"
        Dim cTextArray() As String
        Dim j As Integer

        Dim objFile As New System.IO.StreamReader(cFName, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim Lines As New ArrayList
        While objFile.Peek() > -1
            Lines.Add(objFile.ReadLine)
        End While
        objFile.Close()

        j = 0
        For Each line As String In Lines
            Dim tLoop As Integer = 0
            '再定義
            ReDim Preserve EditAMst(j)
            EditAMst(j).Initialize()

            ' Columns are read in a fixed order, with tLoop stepped after each one; with 18
            ' leading columns plus the skills plus 4 trailing ones, a D_SSkill of 3 slots needs 25
            ' columns, and a shorter line raises IndexOutOfRangeException.
            cTextArray = line.Split(",")
            With EditAMst(j)
                '汎用
                .A_UniID = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_CanDo = cTextArray(tLoop) : sKa(tLoop, 1)
                .A_Side = cTextArray(tLoop) : sKa(tLoop, 1)
                .A_GetArea = cTextArray(tLoop) : sKa(tLoop, 1)
                .A_Name(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .A_Name(1) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_RankID(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                ' The file has only one rank column, so both rank slots start equal; SaveEditAMst
                ' writes back only slot 0.
                .B_RankID(1) = .B_RankID(0)
                .B_Com(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_Man(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_Int(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_Mob(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_Att(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .B_Def(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .C_Atb = cTextArray(tLoop) : sKa(tLoop, 1)
                .C_Gender = cTextArray(tLoop) : sKa(tLoop, 1)
                .D_GrowN = cTextArray(tLoop) : sKa(tLoop, 1)
                .D_IcEqN(0) = cTextArray(tLoop) : sKa(tLoop, 1)
                .D_IcEqN(1) = cTextArray(tLoop) : sKa(tLoop, 1)
                For k = 0 To UBound(.D_SSkill)
                    .D_SSkill(k) = cTextArray(tLoop) : sKa(tLoop, 1)
                Next

                .C_FaceFile = cTextArray(tLoop) : sKa(tLoop, 1)
                .C_GetCnt = cTextArray(tLoop) : sKa(tLoop, 1)
                .C_GetPer = cTextArray(tLoop) : sKa(tLoop, 1)
                .C_History = cTextArray(tLoop) : sKa(tLoop, 1)
            End With
            j += 1
        Next
    End Sub

    Private Sub CmbAtb0_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbAtb0.SelectedIndexChanged
        ' ClFlg is set while CmbAtb1's handler syncs this combo, so that sync does not pick the
        ' group's first attribute and overwrite the one the user just chose.
        If Me.Visible And ClFlg = 0 Then
            SerchCmbAtb1()
        End If
    End Sub

    Private Sub CmbAtb1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbAtb1.SelectedIndexChanged
        With EditAMst(EdAID(SelCmbID))
            ' The chosen attribute is written straight into the record; the commander list is then
            ' rebuilt so its row text shows the new attribute.
            .C_Atb = CmbAtb1.SelectedIndex

            ClFlg = 1
            CmbAtb0.SelectedIndex = AtbMst(.C_Atb).iAtbID
            ClFlg = 0

            SetCmbT_s()
        End With
    End Sub

    Private Sub CmbT_s_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbT_s.SelectedIndexChanged
        ' SelectedIndex is -1 while the items are cleared, so the last valid selection is kept.
        If CmbT_s.SelectedIndex > -1 Then SelCmbID = CmbT_s.SelectedIndex
        SetFace(EditAMst(EdAID(SelCmbID)).C_FaceFile, EditAMst(EdAID(SelCmbID)).A_Side)
        If Me.Visible Then ResetData()
    End Sub

    Public Function LoadFaceImg(ByVal pFaceFile As String, ByVal pSide As Integer) As Image
        Dim tr As String = ""
        tr = "Face/" & pFaceFile
        ' If the named face file is missing, a fallback path is built from the side, a
        ' three-character part from RetStr0, and Ff_Ext.
        If Not FileUmuChk(tr) Then
            tr = "Face/" & pSide & RetStr0(rRndCI(Ff_dum, 0), 3) & Ff_Ext
        End If

        Return Image.FromFile(tr)
    End Function

    Public Sub ResetData()
        With EditAMst(EdAID(SelCmbID))
            SetFace(.C_FaceFile, .A_Side)

            Dim tAtb As Integer = .C_Atb
            ' Both attribute combos are set from the stored C_Atb, so the display follows the
            ' record rather than the last user pick.
            CmbAtb0.SelectedIndex = AtbMst(tAtb).iAtbID
            CmbAtb1.SelectedIndex = tAtb

            Dim tText As String
            sKa(tText, " 統率" & .B_Com(0))
            sKa(tText, " 運営" & .B_Man(0))
            sKa(tText, " 情報" & .B_Int(0))
            sKa(tText, " 機動" & .B_Mob(0))
            sKa(tText, " 攻撃" & .B_Att(0))
            sKa(tText, " 防御" & .B_Def(0))

            lData.Text = tText
        End With
    End Sub

    ''' <summary>
    ''' The old image is disposed only after the new one is assigned, so the picture box never shows
    ''' a disposed image, and the file handle Image.FromFile holds is released.
    ''' </summary>
    Public Sub SetFace(ByVal pFaceFile As String, ByVal pSide As Integer)
        Dim oldImg As Image = iFace.Image
        iFace.Image = LoadFaceImg(pFaceFile, pSide)
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chk0.CheckedChanged, chk1.CheckedChanged
        If Me.Visible Then
            ' Setting the other box's Checked raises this same handler; chkFlg stops that nested
            ' call, and the boxes are kept opposite to each other.
            If chkFlg = 0 Then
                chkFlg = 1
                ' The filtered list can be shorter, so the selection goes back to its first row.
                SelCmbID = 0
                If sender.tag = 0 Then chk1.Checked = Not chk0.Checked
                If sender.tag = 1 Then chk0.Checked = Not chk1.Checked

                ChkColorReset()

                SetCmbT_s()

                chkFlg = 0
            End If
        End If
    End Sub

    Private Sub ChkColorReset()
        ' Unchecked boxes get AColor(2); a checked box gets its side colour, AColor(0) or
        ' AColor(1).
        chk0.BackColor = AColor(2)
        chk1.BackColor = AColor(2)
        If chk0.Checked Then chk0.BackColor = AColor(0)
        If chk1.Checked Then chk1.BackColor = AColor(1)
    End Sub

    Private Sub buSave_Click(sender As System.Object, e As System.EventArgs) Handles buSave.Click
        SaveEditAMst()
        Dispose()
    End Sub
    Private Sub buCancel_Click(sender As System.Object, e As System.EventArgs) Handles buCancel.Click
        Dispose()
    End Sub
    ''' <summary>
    ''' Writes all records back in the same column order that ReadEditAMst reads, overwriting the
    ''' file in Shift_JIS.
    ''' </summary>
    Public Sub SaveEditAMst()
        Dim tText As String = ""
        For j = 0 To UBound(EditAMst)
            With EditAMst(j)
                ' A line break goes before every record except the first, so the file has no
                ' trailing empty line.
                If j <> 0 Then sKa(tText, NL(1))
                sKa(tText, .A_UniID)
                sKa(tText, "," & .B_CanDo)
                sKa(tText, "," & .A_Side)
                sKa(tText, "," & .A_GetArea)
                sKa(tText, "," & .A_Name(0))
                sKa(tText, "," & .A_Name(1))
                sKa(tText, "," & .B_RankID(0))
                sKa(tText, "," & .B_Com(0))
                sKa(tText, "," & .B_Man(0))
                sKa(tText, "," & .B_Int(0))
                sKa(tText, "," & .B_Mob(0))
                sKa(tText, "," & .B_Att(0))
                sKa(tText, "," & .B_Def(0))
                sKa(tText, "," & .C_Atb)
                sKa(tText, "," & .C_Gender)
                sKa(tText, "," & .D_GrowN)
                sKa(tText, "," & .D_IcEqN(0))
                sKa(tText, "," & .D_IcEqN(1))
                For k = 0 To UBound(.D_SSkill)
                    sKa(tText, "," & .D_SSkill(k))
                Next

                sKa(tText, "," & .C_FaceFile)
                sKa(tText, "," & .C_GetCnt)
                sKa(tText, "," & .C_GetPer)
                sKa(tText, "," & .C_History)
            End With
        Next

        My.Computer.FileSystem.WriteAllText("fm/AMst.dat", tText, False, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub

End Class
