''' <summary>
''' Lists the admiral records in AMst from index NAMstStartN onward, for one side or all, sorted by
''' one of ten sort buttons, and starts adding, editing or deleting one of them. SArr holds the
''' display order as master indexes. sortBuSort fills each entry's key and reorders SArr. SetLst
''' then walks SArr, filters by side, and builds MyD, a table of padded cell strings plus hidden
''' index and side columns, from which the ListBox lines are drawn. The selection handlers read the
''' master index and side back out of MyD into the shared EA_ globals before f_EditAdShow opens the
''' editor. Deleting a record blanks its UniID, rewrites SaveD/NAMst.dat through SaveNAMst, reloads
''' the masters and rebuilds the list.
''' </summary>
Public Class f_Editlist
    ''' <summary>
    ''' Cell table indexed (column, row). Rows are the second dimension because ReDim Preserve can
    ''' only grow the last one. Row r lines up with ListBox item r.
    ''' </summary>
    Private MyD(,) As String
    ''' <summary>
    ''' MyDCi(0) and MyDCi(1) name the MyD columns that the list handlers read back as the master
    ''' index and the side of a row.
    ''' </summary>
    Private MyDCi()
    ''' <summary>
    ''' Number of rows that SetLst extracted. When it is zero, the list holds only a placeholder
    ''' line, so the handlers and the edit and delete buttons check it.
    ''' </summary>
    Private DCnt As Integer
    Dim EdAID() As Integer
    Dim SelLstID As Integer

    ''' <summary>
    ''' Each entry pairs a master index (n) with a sort key (Value). Its order is the order in which
    ''' SetLst visits records.
    ''' </summary>
    Dim SArr() As sArray    'ソート対象配列
    Dim buSort(9)

    Private Sub buReset_Click(sender As Object, e As EventArgs) Handles buReset.Click
        ' Disposes this form and opens it again through f_EditListShow, so every array and the
        ' side and sort state are built from scratch.
        Dispose()
        f_EditListShow()
    End Sub

    Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'ボタンにより終了する場合、ExitReasonは UserClosing になります
        If e.CloseReason = CloseReason.UserClosing Then
            ' Closing with the window's close box runs the same AllMstRead, GImgRead and Dispose
            ' sequence as buClose.
            Call AllMstRead()
            Call GImgRead()
            Dispose()
        End If
    End Sub

    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        Call AllMstRead()
        Call GImgRead()
        Dispose()
    End Sub

    Private Sub bu_Amst_Click(sender As Object, e As EventArgs) Handles bu_Amst.Click
        EdiMode = 1
        f_EditAdShow()
    End Sub

    Private Sub bu_Side_Click(sender As Object, e As EventArgs) Handles bu_Side.Click
        ' SetLst treats an EL_buSide value of 2 as "every side", and buSideSet labels that value
        ' 陣営.
        EL_buSide = fPlMod(EL_buSide, 1, 3)
        buSideSet()
        SetLst()

        buUpD.Visible = DCnt > 0
        buDelet.Visible = DCnt > 0

        ' Moves the selection back to the top after the list is rebuilt.
        lst_T.SelectedIndex = 0
    End Sub

    Sub buSideSet()
        ' The label comes from RetSide except in the all-sides state. The button colour is AColor
        ' indexed by the same value.
        Dim mSide As String = RetSide(EL_buSide, "")
        If EL_buSide = 2 Then
            mSide = "陣営"
        End If
        bu_Side.Text = mSide
        bu_Side.BackColor = AColor(EL_buSide)

    End Sub

    Sub Startsettei()
        ' SetZero ends by sorting, and sorting already calls SetLst, so the list is filled before
        ' this second SetLst runs.
        Call SetZero()
        Call SetLst()

        buUpD.Visible = DCnt > 0
        buDelet.Visible = DCnt > 0
    End Sub

    Sub SetZero()

        buSideSet()

        'ボタン上のソート対象を得る
        For MyC = 0 To UBound(buSort)
            ' Fetches buttons buSort00 to buSort09 by name, so that buSort(i) is the button whose
            ' name ends in i. sortBuSort_bef relies on this when it turns a name back into an
            ' index.
            buSort(MyC) = Controls("buSort" & RetStr0(MyC, 2))
        Next

        '提督人事ファイルの各IDに対して配列が、各々1レコードを設定する
        '提督人事ファイル記述順によるソート
        Dim zMCnt As Long = 0
        ' One SArr entry per AMst record, in file order. Records below NAMstStartN are also
        ' included here, but SetLst filters them out.
        For MyC = 0 To UBound(AMst)
            ReDim Preserve SArr(zMCnt)
            SArr(zMCnt).n = MyC
            sKa(zMCnt, 1)
        Next

        ' The initial order is sort column 1, which is C_Credit.
        sortBuSort_bef(buSort(1))

    End Sub

    Sub SetLst()

        'リスト設定

        Dim mGmaxX As Integer = 20
        '各列の幅
        Dim colw(mGmaxX) As Single

        '行と列のカウント
        Dim m_ugC As Integer, m_ugR As Integer
        ' Unused spacing value.
        Dim m_Sp As Single = 3

        Dim mSS As String

        DCnt = 0
        ' Columns 0 and 1 are the first two cells written for each row: the master index and the
        ' side code.
        ReDim MyDCi(1)
        MyDCi(0) = 0
        MyDCi(1) = 1

        Dim mSide As Integer
        Dim mAi As Long
        For MyC = 0 To UBound(SArr)
            mAi = SArr(MyC).n
            With AMst(mAi)
                '抽出条件
                Dim mBo1 = False
                Dim mBo2 = False
                ' A record passes when its side equals the filter, or the filter is 2 (all sides),
                ' and its index is at least NAMstStartN. That is the same range SaveNAMst writes
                ' out.
                mBo1 = (EL_buSide = .A_Side) Or EL_buSide = 2
                If mAi >= NAMstStartN Then
                    mBo2 = True
                End If

                If mBo1 And mBo2 Then
                    '抽出レコード
                    ReDim Preserve MyD(mGmaxX, m_ugR)

                    m_ugC = 0
                    ' Cells whose colw is 0 (index, side code, face file, UniID) are stored for
                    ' the handlers but never drawn in the list.
                    MyD(m_ugC, m_ugR) = mAi : colw(m_ugC) = 0 : sKa(m_ugC, 1)
                    MyD(m_ugC, m_ugR) = .A_Side : colw(m_ugC) = 0 : sKa(m_ugC, 1)

                    Dim mLFw = ""
                    Dim mRFw = " "
                    ' For C_Doumei the one-space pad moves from the right of the side label to the
                    ' left, which changes its alignment within the four-wide cell.
                    If .A_Side = C_Doumei Then
                        mLFw = " "
                        mRFw = ""
                    End If
                    MyD(m_ugC, m_ugR) = " " & mLFw & RetSide(.A_Side, "") & mRFw : colw(m_ugC) = 4 : sKa(m_ugC, 1)
                    MyD(m_ugC, m_ugR) = "" & RetStr(.A_Name(0), 20, "　") : colw(m_ugC) = 20 : sKa(m_ugC, 1)
                    Dim wk As String = RMst(.B_RankID(0)).A_Name
                    ' Rank name, looked up through RankID in RMst, padded to four characters with
                    ' full-width spaces.
                    MyD(m_ugC, m_ugR) = "" & RetStrL(wk, 4, "　") : colw(m_ugC) = 4 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Com(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Man(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Int(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Mob(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Att(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = "" & RetStr(.B_Def(0), 3, " ") : colw(m_ugC) = 3 : m_ugC += 1
                    mLFw = " "
                    mRFw = " "
                    ' When C_Gender is 1, the gender text gets two spaces on the left and none on
                    ' the right. Otherwise it gets one space on each side.
                    If .C_Gender = 1 Then
                        mLFw = "  "
                        mRFw = ""
                    End If
                    MyD(m_ugC, m_ugR) = "" & mLFw & retGender(.C_Gender, "性") & mRFw : colw(m_ugC) = 6 : m_ugC += 1
                    wk = AtbMst(.C_Atb).Name
                    MyD(m_ugC, m_ugR) = "" & wk : colw(m_ugC) = 6 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = .C_FaceFile : colw(m_ugC) = 0 : m_ugC += 1
                    MyD(m_ugC, m_ugR) = .A_UniID : colw(m_ugC) = 0
                    m_ugR += 1

                    sKa(DCnt, 1)
                End If

            End With
        Next

        ' Each line joins the visible cells of one MyD row. Every cell is prefixed by a space and
        ' padded to its colw, for example the name cell becomes " " plus 20 characters.
        Dim LstSS() As String 'クリック時に表示するリスト
        ' MyD keeps its previous rows when nothing is extracted. For that reason this list is
        ' built only when DCnt is positive.
        LstSS = Nothing
        If DCnt > 0 Then
            '配分データのセット
            For MyC = 0 To UBound(MyD, 2)
                ReDim Preserve LstSS(MyC)
                For MyR = 0 To UBound(MyD, 1)
                    If colw(MyR) <> 0 Then
                        mSS = " "
                        sKa(LstSS(MyC), " " & RetStrL(MyD(MyR, MyC), CInt(colw(MyR)), mSS))
                    End If
                Next
            Next
        End If

        lCnt.Text = DCnt

        lst_T.Items.Clear()

        If DCnt > 0 Then
            lst_T.Items.AddRange(LstSS)
            SelLstID = 0
            lst_T.SelectedIndex = SelLstID
        Else
            'データがない場合
            ReDim Preserve LstSS(m_ugR)
            sKa(LstSS(m_ugR), "新規登録")
            lst_T.Items.AddRange(LstSS)
            lst_T.SelectedIndex = SelLstID
        End If

    End Sub

    Sub SetData()
    End Sub

    Private Sub buSort_Click(sender As Object, e As EventArgs) Handles buSort09.Click, buSort08.Click, buSort07.Click, buSort06.Click, buSort05.Click, buSort04.Click, buSort03.Click, buSort02.Click, buSort01.Click, buSort00.Click
        Call sortBuSort_bef(sender)
        lst_T.SelectedIndex = 0
    End Sub

    Sub sortBuSort_bef(ByRef sender)
        Dim mBo As Boolean
        ' The sort column number is taken from the last two characters of the clicked button's
        ' name, for example buSort07 gives 7. The button's Tag carries the direction for the next
        ' click.
        Dim mSoID As Integer = fRight(sender.name, 2)
        mBo = sender.tag

        Call sortBuSort(mSoID, mBo)
    End Sub

    Private Sub sortBuSort(pSoID As Integer, pTag As Boolean)
        Dim mAdm As AdmiralMst
        Dim mBo As Boolean = pTag

        ' For name, attribute and gender (columns 0, 8 and 9), the flag passed to RndQuickSort is
        ' the inverse of the Tag, so their first click sorts the opposite way to the numeric
        ' columns.
        Select Case pSoID
            Case 0, 8, 9
                mBo = Not mBo
        End Select

        '各行のソート項目を得る
        For MyC = 0 To UBound(SArr)
            mAdm = AMst(SArr(MyC).n)
            Dim w As Object = ""
            Select Case pSoID
                Case 0
                    w = mAdm.A_Name(0)
                Case 1
                    w = mAdm.C_Credit(0)
                Case 2
                    w = mAdm.B_Com(0)
                Case 3
                    w = mAdm.B_Man(0)
                Case 4
                    w = mAdm.B_Int(0)
                Case 5
                    w = mAdm.B_Mob(0)
                Case 6
                    w = mAdm.B_Att(0)
                Case 7
                    w = mAdm.B_Def(0)
                Case 8
                    w = mAdm.C_Atb
                Case 9
                    w = mAdm.C_Gender
            End Select
            SArr(MyC).Value = w
        Next

        'ソート
        RndQuickSort(SArr, LBound(SArr), UBound(SArr), mBo)

        'ボタンビジュアルのクリア ＆ 押されたボタンTag項目のクリア
        Select Case pSoID
            ' The inversion is undone here, so the colour and the stored Tag follow the clicked
            ' button's Tag rather than the flag that was passed to the sort.
            Case 0, 8, 9
                mBo = Not mBo
        End Select
        ' Every button is reset to the neutral colour with Tag False, so switching to another
        ' column starts in its first direction. Example for column 2: Tag False sorts with False,
        ' shows AColor(0) and stores True. The next click sorts with True, shows AColor(1) and
        ' stores False.
        For MyC = 0 To UBound(buSort)
            buSort(MyC).backcolor = AColor(2)
            buSort(MyC).tag = False
        Next
        buSort(pSoID).BackColor = IIf(mBo, AColor(1), AColor(0))
        buSort(pSoID).tag = Not mBo

        'リスト表示
        SetLst()

        buUpD.Visible = DCnt > 0
        buDelet.Visible = DCnt > 0
    End Sub

    Private Sub buAdd_Click(sender As Object, e As EventArgs) Handles buAdd.Click
        Dim mSS As String
        ' When zPMode is 0, adding stops once 8 commanders are registered, the limit quoted in the
        ' message. DCnt counts only the side shown, so the records after the masters are counted.
        If (zPMode = 0 And UBound(AMst) + 1 - NAMstStartN >= 8) Then
            mSS = ""
            stKa(mSS, "軍人事システムへのデータ登録権限を超えた操作を行なっています。" & NL(1))
            stKa(mSS, "ライセンスキーを用意して再度ログインしてください。" & NL(1))
            stKa(mSS, "" & NL(1))
            stKa(mSS, "（体験版で登録できる提督は" & SCW(8) & "名までです。" & NL(1))
            stKa(mSS, "　タイトル画面左下にある「Go To 竜星戦記WebSite」にアクセスして" & NL(1))
            stKa(mSS, "　ライセンスキーの購入をご検討ください。" & NL(1))
            Show_fMsg(mSS, 0, 0, -1, -1, "002", 0, "", 1, "")
        Else
            ' The editor is never opened with the both-sides value C_Ryouhou. It falls back to
            ' C_Teikoku.
            If EA_SelSide = C_Ryouhou Then
                EA_SelSide = C_Teikoku
            End If
            EA_HenMode = 0  '編集モード 0:新規, 1:既存編集, 2:既存削除, ....
            ' -1 marks that no existing record is selected. ChkandSetNAMstNafter treats this same
            ' value as nothing to clear.
            EA_SelAi = -1
            se_pi()
            f_EditAdShow()
        End If
    End Sub

    Private Sub buUpD_Click(sender As Object, e As EventArgs) Handles buUpD.Click
        ' Reads the hidden index and side columns of the selected row. This depends on the ListBox
        ' items being in MyD row order, which SetLst guarantees.
        EA_SelAi = MyD(MyDCi(0), lst_T.SelectedIndex)
        EA_SelSide = MyD(MyDCi(1), lst_T.SelectedIndex)
        If EA_SelSide = C_Ryouhou Then
            EA_SelSide = C_Teikoku
        End If
        EA_HenMode = 1  '編集モード 0:新規, 1:既存編集, 2:既存削除, ....
        se_pi()
        f_EditAdShow()
    End Sub

    Private Sub lst_T_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lst_T.MouseDoubleClick
        ' The placeholder line shown when the list is empty has no MyD row, so double-clicking it
        ' does nothing.
        If DCnt = 0 Then
        Else
            EA_SelAi = MyD(MyDCi(0), lst_T.SelectedIndex)
            EA_SelSide = MyD(MyDCi(1), lst_T.SelectedIndex)
            If EA_SelSide = C_Ryouhou Then
                EA_SelSide = C_Teikoku
            End If
            EA_HenMode = 1  '編集モード 0:新規, 1:既存編集, 2:既存削除, ....
            f_EditAdShow()
        End If
    End Sub

    Private Sub lst_T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_T.SelectedIndexChanged

        If DCnt = 0 Then
        Else
            EA_SelAi = MyD(MyDCi(0), lst_T.SelectedIndex)
            EA_SelSide = MyD(MyDCi(1), lst_T.SelectedIndex)

            ' Overwrites the count that SetLst wrote into lCnt with the selected record's index
            ' and name.
            lCnt.Text = EA_SelAi & AMst(EA_SelAi).A_Name(0)
        End If

    End Sub

    Private Sub buDel_Click(sender As Object, e As EventArgs) Handles buDelet.Click

        Dim mSS As String = ""
        Dim mAi As Long
        EA_SelAi = MyD(MyDCi(0), lst_T.SelectedIndex)
        EA_SelSide = MyD(MyDCi(1), lst_T.SelectedIndex)
        ' A delete request is refused when the selected record is the one that rAUIDtoAi returns
        ' for GC.PCUID.
        mAi = rAUIDtoAi(GC.PCUID)

        If EA_SelAi = mAi Then
            mSS = "" & AMst(EA_SelAi).A_Name(0) & RMst(AMst(EA_SelAi).B_RankID(0)).A_Name & "は任務遂行中のため、人事データ削除の申請は却下されました。"
            Call Show_fMsg(mSS, 0, 0, -1, -1, "001", 0, "", 1, "")
            Exit Sub
        End If

        stKa(mSS, "" & AMst(EA_SelAi).A_Name(0) & RMst(AMst(EA_SelAi).B_RankID(0)).A_Name & "の人事データを削除します。")
        stKa(mSS, NL(1))
        stKa(mSS, "よろしいですか？")

        Call Show_fMsg(mSS, 1, 1, -1, -1, "001", 0, "", 1, "")

        ' The value 2 in rOkFlg ends the delete without any change.
        If fMsgP.rOkFlg = 2 Then Exit Sub

        'NAMstの該当提督のA_UIDをクリアする
        Call ChkandSetNAMstNafter(EA_SelAi)

        ' After the reload, SArr is rebuilt in plain file order without calling sortBuSort. The
        ' list therefore loses its sort order, while the highlighted sort button stays as it was.
        NAMstStartN = 0
        ReadAMst(AMst, NAMstStartN)
        ReadAMst(AMst, NAMstStartN)
        Call CreateAUIDArray()
        Call ReadADat()

        '編集リスト
        Dim zMCnt As Long = 0
        For MyC = 0 To UBound(AMst)
            ReDim Preserve SArr(zMCnt)
            SArr(zMCnt).n = MyC
            sKa(zMCnt, 1)
        Next

        Call SetLst()

        buUpD.Visible = DCnt > 0
        buDelet.Visible = DCnt > 0

    End Sub

    Sub ChkandSetNAMstNafter(pAi)
        ' -1 means that no record is selected.
        If pAi = -1 Then
            Exit Sub
        End If

        ' Records below NAMstStartN are never written by SaveNAMst, so blanking one of them would
        ' not be saved.
        If pAi < NAMstStartN Then
            Exit Sub
        End If

        ' Blanking the UniID is what deletes the record: SaveNAMst skips records with an empty
        ' UniID, so the record disappears from the saved file.
        AMst(pAi).A_UniID = ""
        Call SaveNAMst()
    End Sub

    Sub SaveNAMst()
        Dim mSS As String = ""
        Dim mR As Integer = 0
        ' Writes one comma-separated line per kept record, with NL(1) placed only between lines
        ' (mR becomes nonzero after the first line). The field order and count form the file
        ' layout, and the number of D_SSkill fields depends on that array's size.
        For mA = NAMstStartN To UBound(AMst)
            With AMst(mA)
                If .A_UniID <> "" Then
                    If mR Then
                        sKa(mSS, NL(1))
                    End If
                    sKa(mSS, .A_UniID)
                    sKa(mSS, "," & .B_CanDo)
                    sKa(mSS, "," & .A_Side)
                    sKa(mSS, "," & .A_GetArea)
                    sKa(mSS, "," & .A_Name(0))
                    sKa(mSS, "," & .A_Name(1))
                    sKa(mSS, "," & .B_RankID(0))
                    sKa(mSS, "," & .B_Com(0))
                    sKa(mSS, "," & .B_Man(0))
                    sKa(mSS, "," & .B_Int(0))
                    sKa(mSS, "," & .B_Mob(0))
                    sKa(mSS, "," & .B_Att(0))
                    sKa(mSS, "," & .B_Def(0))
                    sKa(mSS, "," & .C_Atb)
                    sKa(mSS, "," & .C_Gender)
                    sKa(mSS, "," & .D_GrowN)
                    sKa(mSS, "," & .D_IcEqN(0))
                    sKa(mSS, "," & .D_IcEqN(1))
                    For Dc = 0 To UBound(.D_SSkill)
                        sKa(mSS, "," & .D_SSkill(Dc))
                    Next
                    sKa(mSS, "," & .C_FaceFile)
                    sKa(mSS, "," & .C_GetCnt)
                    sKa(mSS, "," & .C_GetPer)
                    sKa(mSS, "," & .C_History)
                    sKa(mR, 1)
                End If
            End With
        Next
        ' The file is replaced rather than appended to and is encoded as Shift_JIS. The relative
        ' path is resolved against the current directory.
        My.Computer.FileSystem.WriteAllText("SaveD/NAMst.dat", mSS, False, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub
End Class
