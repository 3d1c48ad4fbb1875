' Runs the form's formation picker: two horizontal strips of formation thumbnails, one built from
' m_Data.JMst and one from m_Data.JDat, each paired with a combo box whose SelectedIndex is the
' record drawn in the strip's centre slot. Set_SJLst and Set_AJLst fill the name tables and
' combos, and Disp_SJ_bef and Disp_AJ_bef redraw a strip into a fresh bitmap from the combo
' selection, the layout fields and the drag offset kept in clDr2. The strip mouse handlers share
' drFlg and clDr2: dragging steps SeliSJ or SeliAJ and scrolls, release animates a snap and syncs
' combo and scroll bar, hovering sets SelJS or SelJA and the name label, a left click applies the
' formation and recomputes fleet data, and a right click saves. A press in the iJin layout box
' picks a unit, and ClClear resets the hover trackers.
Partial Public Class f_11Hensei
    Inherits System.Windows.Forms.Form


    '平陣基本配置
    '################################################

#Region "フォームオブジェクト"
    '戦艦一覧の陣形セット
    '################################################

    '現在何番目(基準値)
    '選択艦隊番号
    '表示用XY数及びその実幅
    '横配置数

    '航巡一覧の陣形セット
    '################################################

    '現在何番目(基準値)
    '選択艦隊番号
    '表示用XY数及びその実幅
    '横配置数
#End Region


    '平陣の実際の配置
    '################################################

    '平陣一覧からとる
    '###############################################


    '戦艦一覧の陣形セット
    '###############################################
    Sub Set_SJLst()
        ' Builds the name table SJMyD from m_Data.JMst and fills cmbSJ with one padded line per
        ' record; SJCnt ends as the last column index, the upper bound later used by Disp_SJ_bef
        ' and the drag handlers.
        Dim buf() As String
        '全オブジェクトをループ
        Dim UN As Integer = 25
        Dim uy() As Single
        Dim scr As Boolean
        Dim i, cnt As Integer
        Dim Ky As String
        Dim My As String
        Dim by As Single = 3

        ' uy holds a display width per field row, and only a non-zero width puts a field into the
        ' combo text; of the two rows filled below, row 0 keeps the index with width 0, so just
        ' the name (width 10) is shown.
        ReDim uy(UN)
        cnt = 0

        '名前リストの収集 inf:2
        For i = 0 To UBound(m_Data.JMst)
            With m_Data.JMst(i)
                ' SJMyD is field-major (row = field 0..UN, column = record) because ReDim Preserve
                ' may only grow the last dimension; record i ends up in column i.
                ReDim Preserve SJMyD(UN, cnt)
                Dim N As Integer = 0
                '番号
                SJMyD(N, cnt) = cnt : uy(N) = 0 : N += 1

                '名前
                My = .A_Name
                SJMyD(N, cnt) = My : uy(N) = 10 : N += 1
                cnt = cnt + 1
            End With

        Next

        'データのセット
        SJCnt = UBound(SJMyD, 2)
        ' SJCnt is the column upper bound, so 12 records give SJCnt 11 and rows i = 0..11.
        For i = 0 To SJCnt
            ReDim Preserve buf(i)
            For N = 0 To UBound(SJMyD, 1)
                If uy(N) <> 0 Then
                    ' Fields 1, 4, 21 and 23 are padded with a full-width space instead of a
                    ' normal one; since only field 1 has a width here, the name is padded that
                    ' way.
                    scr = False
                    Select Case N
                        Case 1, 4, 21, 23
                            scr = True
                    End Select

                    Dim spc As String
                    spc = " "
                    If scr Then
                        spc = "　"
                    End If
                    Call m_Utility.sKa(buf(i), " " & m_Utility.RetStrL(SJMyD(N, i), uy(N), spc))
                End If
            Next
        Next

        ' Refilling the combo and selecting item 0 puts the first formation in the centre slot,
        ' and the scroll bar is reset to match; selecting index 0 needs at least one record.
        cmbSJ.Items.Clear()
        cmbSJ.Items.AddRange(buf)
        cmbSJ.SelectedIndex = 0

        sBar0.Value = 0

    End Sub
    '艦隊ボックスアディオブジェクト系
    '###############################################
    Private Sub Slide_SJAddObj()
        Dim i, N As Integer
        Dim buf() As String

    End Sub
    '戦艦一覧の陣形セット
    '###############################################
    Private Sub Disp_SJ_bef(Optional pflg As Integer = 0)
        ' Redraws the battleship strip: the combo's selected record goes to slot SJCeID at
        ' SJCePos, neighbours sit one pitch SJXYn.x apart, and the whole row follows the live drag
        ' offset clDr2(1).x minus clDr2(0).x.
        Dim i As Integer
        Dim N As Integer
        Dim p As Integer

        Dim mBmp As Bitmap
        Dim pic As Image

        Dim va As Single

        Dim oPos As m_3DMapJikken.vXyz
        Dim rPos As m_3DMapJikken.vXyz
        Dim ReltPos As m_3DMapJikken.vXyz

        Dim iPos As m_3DMapJikken.vXyz


        Me.DoubleBuffered = True
        'イメージコピー
        pic = JD.Image

        Dim dn As Integer
        ' p is the record shown in slot 0, so slot i shows record p + i; for example SelectedIndex
        ' 5 with SJCeID 3 gives p = 2, and slot 3 draws record 5 at the centre.
        p = cmbSJ.SelectedIndex - SJCeID
        dn = p + SJRC.x

        ' va scales the formation's B_Pos points, which are in iJin coordinates, down to the
        ' thumbnail size.
        va = iMD.Width / iJin.Width

        ' Drawing goes into a new bitmap that is swapped in at the end, after which the previous
        ' image is disposed.
        mBmp = New Bitmap(iSJBook.Width, iSJBook.Height)

        'Gオブジェクト取得
        m_Graphics.g = System.Drawing.Graphics.FromImage(mBmp)


        For i = 0 To SJiCnt

            N = p + i
            ' Slots whose record falls outside 0..SJCnt, or whose name is empty, stay blank, which
            ' is how the ends of the list show empty space.
            If N > -1 And N <= SJCnt Then
                If SJMyD(1, N).ToString <> "" Then
                    ' For example pitch 60, slot 5, SJCeID 3 and a drag of +20 give x = SJCePos.x
                    ' + 120 + 20.
                    ReltPos.x = SJCePos.x + (i - SJCeID) * SJXYn.x + clDr2(1).Pos.x - clDr2(0).Pos.x
                    ReltPos.y = SJCePos.y

                    For M As Integer = 0 To UBound(m_Data.JMst(N).B_Pos)
                        m_Common.PostoPos_By(m_Data.JMst(N).B_Pos(M), rPos, va)
                        oPos = m_Common.fKaPos(rPos, ReltPos)
                        Call m_Graphics.Com_SimpleDisp2(m_Graphics.g, JD.Image, oPos, SJby)
                    Next

                    '選択カーソル
                    '###############################################
                    If SelJS = N Then
                        With iPos
                            .x = SJw * 1.09
                            .y = SJh * 1.09
                        End With
                        m_Graphics.p = New Pen(m_Common.JColor(0, 0), 1)
                        m_Graphics.com_SimpleSquare(m_Graphics.g, ReltPos, iPos, m_Graphics.p)

                    End If
                Else
                End If
            Else
            End If
        Next

        ' g is a shared module field and is disposed here once this strip is drawn.
        m_Graphics.g.Dispose()
        Dim oldImg As Image = iSJBook.Image
        iSJBook.Image = mBmp
        If oldImg IsNot Nothing Then oldImg.Dispose()


    End Sub
    '航空巡洋艦の陣形セット
    '###############################################
    Sub Slide_JNumSet_A()
        ' Computes the cruiser strip layout: square cells of side 42.5% of the box height, a
        ' 17-pixel gap, the centre cell centred horizontally, enough columns to cover both sides
        ' of it, and the slot index of the centre cell. AJTY is set to 1 here, so only the
        ' horizontal branch runs.
        Dim df As Single
        Dim cnt As Integer

        AJTY = 1
        AJh = iAJBook.Height * 0.85 * 0.5
        AJw = AJh
        AJw_2 = 17
        AJXYn.x = AJw + AJw_2
        AJXYn.y = AJh

        '横は何個分？？
        AJCePos.x = iAJBook.Width * 0.5 - AJw * 0.5
        AJCePos.y = 3
        If AJTY = 1 Then
            ' Worked example for a 400 by 100 box: AJh = AJw = 42.5, pitch 59.5, AJCePos.x =
            ' 178.75; ceil(178.75 / 59.5) = 4 columns to the left and ceil(221.25 / 59.5) = 4 to
            ' the right, so AJRC.x = 8.
            cnt = Math.Ceiling(AJCePos.x / AJXYn.x) + Math.Ceiling((iAJBook.Width - AJCePos.x) / AJXYn.x)
            AJRC.x = cnt

            ' Rows come from integer division of the box height by the cell height; with the 42.5%
            ' cell this gives 2.
            AJRC.y = iAJBook.Height \ AJXYn.y

            ' Slots are numbered column by column, AJRC.y per column; with 4 columns to the left
            ' and 2 rows, AJCeID = 4 * 2 + 2 = 10, the top of the centre column.
            AJCeID = (Math.Ceiling(AJCePos.x / AJXYn.x) * AJRC.y) + AJRC.y
        Else
            cnt = Math.Ceiling(AJCePos.y / AJXYn.y) + Math.Ceiling((iAJBook.Height - AJCePos.y) / AJXYn.y)
            AJRC.y = cnt
            AJRC.x = iAJBook.Height \ AJXYn.y
            AJCeID = (Math.Ceiling(AJCePos.y / AJXYn.y) * AJRC.x) + AJRC.x
        End If


        ' Slot count for the draw loop: 8 * 2 + 3 = 19 in the example, so Disp_AJ_bef loops slots
        ' 0..19.
        AJiCnt = AJRC.x * AJRC.y + (AJRC.y * 2 - 1)
        AJby = 0.15

        'データ用
        AJrecutN = AJRC.x
        ' In horizontal mode AJrecutN becomes the row count, the step passed to reCutN when cmbAJ
        ' is synced.
        If AJTY = 1 Then
            AJrecutN = AJRC.y

        End If
    End Sub
    ''' <summary>
    ''' Works like Set_SJLst but reads m_Data.JDat into AJMyD, AJCnt and cmbAJ; again only field 1,
    ''' the name, has a width and is shown.
    ''' </summary>
    Sub Set_AJLst()
        Dim buf() As String
        '全オブジェクトをループ
        Dim UN As Integer = 25
        Dim uy() As Single
        Dim scr As Boolean
        Dim i, cnt As Integer
        Dim Ky As String
        Dim My As String
        Dim by As Single = 3

        ReDim uy(UN)
        cnt = 0

        '名前リストの収集 inf:2
        For i = 0 To UBound(m_Data.JDat)
            With m_Data.JDat(i)
                ReDim Preserve AJMyD(UN, cnt)
                Dim N As Integer = 0
                '番号
                AJMyD(N, cnt) = cnt : uy(N) = 0 : N += 1

                '名前
                My = .A_Name
                AJMyD(N, cnt) = My : uy(N) = 10 : N += 1

                cnt = cnt + 1

            End With

        Next

        'データのセット
        AJCnt = UBound(AJMyD, 2)
        For i = 0 To AJCnt
            ReDim Preserve buf(i)
            For N = 0 To UBound(AJMyD, 1)
                If uy(N) <> 0 Then
                    scr = False
                    Select Case N
                        Case 1, 4, 21, 23
                            scr = True
                    End Select
                    Dim spc As String
                    spc = " "
                    If scr Then
                        spc = "　"
                    End If
                    Call m_Utility.sKa(buf(i), " " & m_Utility.RetStrL(AJMyD(N, i), uy(N), spc))
                End If
            Next

        Next

        cmbAJ.Items.Clear()
        cmbAJ.Items.AddRange(buf)
        cmbAJ.SelectedIndex = 0

        sBar1.Value = 0
    End Sub
    '###############################################
    Private Sub Disp_AJ_bef()
        ' Redraws the cruiser strip as a grid filled column by column; the combo's selected record
        ' lands in slot AJCeID and the grid follows the horizontal drag offset.
        Dim i As Integer
        Dim N As Integer
        Dim p As Integer

        Dim mBmp As Bitmap
        Dim pic As Image

        Dim dn As Integer
        Dim va As Single

        Dim oPos As m_3DMapJikken.vXyz
        Dim rPos As m_3DMapJikken.vXyz
        Dim ReltPos As m_3DMapJikken.vXyz

        Dim iPos As m_3DMapJikken.vXyz


        Dim sx, sy As Integer


        Me.DoubleBuffered = True
        'イメージコピー
        pic = JD.Image

        ' p is the record in slot 0; for example SelectedIndex 12 with AJCeID 10 gives p = 2.
        p = cmbAJ.SelectedIndex - AJCeID
        dn = p + AJRC.x * AJRC.y

        ' va scales iJin coordinates to the cell width AJw.
        va = AJw / iJin.Width

        mBmp = New Bitmap(iAJBook.Width, iAJBook.Height)

        'Gオブジェクト取得
        m_Graphics.g = System.Drawing.Graphics.FromImage(mBmp)


        For i = 0 To AJiCnt

            N = p + i
            If N > -1 And N <= AJCnt Then
                If AJMyD(1, N).ToString <> "" Then
                    ' sx rounds i down to its column start, sy becomes that column's offset from
                    ' the centre column, and sx is then reused as the row. With 2 rows and AJCeID
                    ' 10: slot 10 is column 0, row 0; slot 11 is column 0, row 1; slot 7 gives sx
                    ' 6, sy (6 - 10) \ 2 = -2, row 1.
                    sx = (i \ AJRC.y) * AJRC.y
                    sy = (sx - AJCeID) \ AJRC.y

                    sx = i Mod AJRC.y

                    ReltPos.x = AJCePos.x + sy * AJXYn.x + clDr2(1).Pos.x - clDr2(0).Pos.x
                    ReltPos.y = AJCePos.y + sx * AJh

                    For M As Integer = 0 To UBound(m_Data.JDat(N).B_Pos)
                        m_Common.PostoPos_By(m_Data.JDat(N).B_Pos(M), rPos, va)
                        oPos = m_Common.fKaPos(rPos, ReltPos)
                        Call m_Graphics.Com_SimpleDisp2(m_Graphics.g, pic, oPos, AJby)
                    Next

                    '選択カーソル
                    '###############################################
                    If SelJA = N Then
                        With iPos
                            .x = AJw
                            .y = AJh
                        End With
                        m_Graphics.p = New Pen(m_Common.JColor(0, 0), 1)
                        m_Graphics.com_SimpleSquare(m_Graphics.g, ReltPos, iPos, m_Graphics.p)

                    End If
                Else
                End If
            Else
            End If
        Next

        m_Graphics.g.Dispose()
        Dim oldImg As Image = iAJBook.Image
        iAJBook.Image = mBmp
        If oldImg IsNot Nothing Then oldImg.Dispose()


    End Sub

#Region "戦艦フォームオブジェクト操作"
    ''' <summary>
    ''' Handles presses on both strips. drFlg is shared with the iJin press, so a press is ignored
    ''' while it is set; otherwise it starts a drag and hands clDr2 and the event to crDrReset.
    ''' </summary>
    Private Sub iSJBook_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iSJBook.MouseDown, iAJBook.MouseDown
        If drFlg Then Exit Sub

        drFlg = 1

        m_Common.crDrReset(clDr2, e)
    End Sub
    ''' <summary>
    ''' Leaving the strip clears the hover: SelJS and mSelJS go to -1 so the redraw has no cursor,
    ''' the name label moves past the form's right edge, and ClClear resets motoJi so the next hover
    ''' shows the label again.
    ''' </summary>
    Private Sub iSJBook_MouseLeave(sender As Object, e As System.EventArgs) Handles iSJBook.MouseLeave

        SelJS = -1
        mSelJS = -1
        Disp_SJ_bef()

        lpName.Left = Me.Width

        ClClear()

        '表示務メッセージ

        l1.Text = SelJS
    End Sub

    '航空巡洋艦のフォームオブジェクト
    '##############################
    Private Sub iSJBook_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iSJBook.MouseMove


        ' While dragging, moves the selection one record per pitch of horizontal drag, opposite to
        ' the drag direction; otherwise maps the pointer to a slot, sets SelJS and shows that
        ' formation's name.
        Dim ts As Single
        Dim [to] As Integer
        Dim tx, ty As Integer

        Dim rPos As m_3DMapJikken.vXyz

        '横設置

        '画像をスクロール figに対応
        '################################################
        If drFlg = 1 Then
            ' reTiming(3) throttles drag updates; a throttled event returns before any redraw.
            If Not m_Utility.reTiming(3) Then
                Exit Sub
            End If

            '現時点の座標を記録
            Me.DoubleBuffered = True
            m_Common.SetClDr(clDr2(1), e)

            '移動量とその方向をマーク
            ts = clDr2(1).Pos.x - clDr2(0).Pos.x

            ' Dragging left past one pitch (ts below -SJXYn.x) gives to = +1, the next record; at
            ' 0 and SJCnt a further step is blocked.
            If Math.Abs(ts) > SJXYn.x Then
                [to] = -Math.Sign(ts)

                If (SeliSJ = 0 And [to] < 0) Or (SeliSJ = SJCnt And [to] > 0) Then
                    [to] = 0
                End If

                If [to] <> 0 Then
                    m_Utility.sKa(SeliSJ, [to])
                    m_Utility.rMinMax(SeliSJ, 0, SJCnt)
                    ' Rebasing the start point drops the pitch just consumed, so the next step
                    ' needs another full pitch and the drawn offset restarts near zero.
                    clDr2(0) = clDr2(1)
                    '上下操作であれば
                    '選択
                    cmbSJ.SelectedIndex = SeliSJ
                End If

            End If


            Disp_SJ_bef()

        Else
            ' tx and ty turn the pointer into a slot number; subtracting SJCeID and adding the
            ' combo index gives the record under the pointer, as Disp_SJ_bef puts record
            ' SelectedIndex in slot SJCeID.
            tx = ((e.X + SJCePos.x - SJCePos.x Mod SJXYn.x - SJw_2 * 0.5) \ SJXYn.x) * SJRC.y - 1

            ty = (e.Y + SJCePos.y) \ SJXYn.y

            [to] = tx + ty - SJCeID
            SelJS = [to] + cmbSJ.SelectedIndex

            l1.Text = SelJS

            ' Values past SJCnt become -1; the label code below only acts on non-negative values.
            If SelJS > SJCnt Then SelJS = -1
            '描画処理
            Disp_SJ_bef()

            ' motoJi remembers the record whose name is shown, so the label is refreshed only when
            ' the hovered record changes; JinJouhou gets 0 for this list and 1 for the cruiser
            ' list.
            If motoJi <> SelJS And SelJS > -1 Then
                motoJi = SelJS

                lpName.Text = "" + m_frm11.JinJouhou(SelJS, 0)

                '位置を出す　右はしが
                rPos = m_frm2.GetObjLTtoPos(lHosei)


                m_Utility.sKa(rPos.x, iSJBook.Width)

                Call m_Utility.HaichiYosumi(lpName, iJin, 1, 0, 0)

                l2.Text = SelJS

            Else
                If SelJS = -1 Then
                    lpName.Left = Me.Width
                    ClClear()
                End If

            End If

        End If

    End Sub
    '航空巡洋艦のフォームオブジェクト
    '##############################
    Private Sub iSJBook_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iSJBook.MouseUp
        ' Ends a strip drag: a horizontal drag finishes with a slide animated in C_BookN steps,
        ' and a release without horizontal motion is checked as a click.
        Dim s As Integer
        Dim ts As Single
        Dim tx, ty As Single
        Dim [to] As Integer
        Dim N As Integer
        Dim Mx As Integer

        If drFlg <> 1 Then Exit Sub

        drFlg = 0

        m_Common.SetClDr(clDr2(1), e)

        '       ボタンで変化する量
        Mx = C_BookN '入れておく

        tx = clDr2(1).Pos.x
        '移動量とその方向をマーク
        ts = clDr2(0).Pos.x - clDr2(1).Pos.x

        ' ts is press x minus release x, positive when the strip was dragged left; the offset
        ' drawn at release is -ts.
        If ts <> 0 Then
            s = Math.Sign(ts)
            'ているカーソル移動
            If Math.Abs(ts) > SJXYn.x * 0.5 Then
                '選択艦隊の総和がセットされている状態であれば

                If (SeliSJ = 0 And s < 0) Or (SeliSJ = SJCnt And s > 0) Then
                Else
                    ' Past half a pitch SeliSJ steps by one and ts is shortened by one pitch, so
                    ' the slide ends one pitch over instead of at rest. For pitch 60 and a
                    ' 40-pixel left drag: ts 40, s 1, ts becomes -20, and the offset runs -40 to
                    ' -60, where the next record sits in the centre slot before the combo moves to
                    ' it.
                    m_Utility.sKa(SeliSJ, s)

                    ts = -s * SJXYn.x + ts
                    m_Utility.rMinMax(SeliSJ, 0, SJCnt)

                End If

            End If

            'スクロールさせる
            '###############################################
            For N = 1 To Mx
                ' Each step moves clDr2(1).x by ts / Mx, so after Mx steps the offset has changed
                ' by ts in total; Wait paces the frames.
                m_Utility.sKa(tx, ts / Mx)
                clDr2(1).Pos.x = tx

                Disp_SJ_bef()

                m_Utility.Wait(0.001)
            Next
            Call m_Music.se_Qui("301")
        Else
            ' chkMove decides whether press and release count as a click.
            If m_frm1.chkMove(clDr2) Then
                If e.Button = MouseButtons.Left Then

                    '選択して、直接使用
                    '###############################################
                    If SelJS > -1 Then
                        l2.Text = m_Data.JMst(SelJS).A_Name
                        ' A left click applies the hovered formation, then reruns the auto attack
                        ' setup and recalculates fleet data and fleet power, each calculation
                        ' running before the display call that follows it.
                        Call ResetJinHaiichi(0)

                        mSelJS = SelJS

                        Call m_Music.se_Qui("501")

                        '再度オートコマンド
                        m_frm1.AutoAtcSet(SelSide, SelFi(SelSide))


                        Call CalcAllFleetData() '再計算
                        Call DispSentai()
                        Call m_frm0.CalcFleetPow(SelSide, SelFi(SelSide))
                        Call DispFleetPow(SelSide, SelFi(SelSide))
                    Else
                        l2.Text = "陣形を選んでください"
                    End If
                ElseIf e.Button = MouseButtons.Right Then

                    ' A right click saves the hovered record as JID only in zPMode 2; outside that
                    ' mode the handler returns here and skips the combo and scroll bar sync below.
                    If zPMode <> 2 Then Exit Sub

                    If SelJS > -1 Then
                        JID = SelJS

                        Call SaveJMst_SJ()

                    End If

                    saiReadHosei()


                    Call Disp_SJ_bef()

                End If
            End If
        End If

        ' Every path reaching here passes the drag record to crDrReset and moves cmbSJ to SeliSJ,
        ' so the centre slot shows the drag's result.
        Call m_Common.crDrReset(clDr2, e)

        '画面セット

        '切り替えセット
        '###############################################
        cmbSJ.SelectedIndex = SeliSJ

        ' prsBarflg is True only while sBar0 is set from here, marking that scroll bar change as
        ' coming from the strip.
        prsBarflg = True
        sBar0.Value = cmbSJ.SelectedIndex
        prsBarflg = False

    End Sub
#End Region

#Region "空母系フォームオブジェクト操作"

    ''' <summary>
    ''' Clears the cruiser hover the same way as for the battleship strip: no cursor, label moved
    ''' off the form, trackers reset.
    ''' </summary>
    Private Sub iAJBook_MouseLeave(sender As Object, e As System.EventArgs) Handles iAJBook.MouseLeave

        SelJA = -1
        mSelJA = -1
        Disp_AJ_bef()

        lpName.Left = Me.Width

        ClClear()
        '表示務メッセージ

        l1.Text = SelJA
    End Sub

    '航空巡洋艦のフォームオブジェクト
    '##############################
    Private Sub iAJBook_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iAJBook.MouseMove


        ' Works like the battleship MouseMove, but SeliAJ moves by a whole column (AJRC.y records)
        ' per pitch, and cmbAJ gets reCutN(SeliAJ, AJrecutN, 0).
        Dim ts As Single
        Dim [to] As Integer
        Dim tx, ty As Integer

        Dim rPos As m_3DMapJikken.vXyz

        '横設置

        '画像をスクロール figに対応
        '################################################
        If drFlg = 1 Then

            If Not m_Utility.reTiming(3) Then
                Exit Sub
            End If

            '現時点の座標を記録
            Me.DoubleBuffered = True
            m_Common.SetClDr(clDr2(1), e)
            'すこし移動してもすぐに座標の比較をしない
            ts = clDr2(1).Pos.x - clDr2(0).Pos.x

            If Math.Abs(ts) > AJXYn.x Then
                [to] = -Math.Sign(ts)

                If (SeliAJ = 0 And [to] < 0) Or (SeliAJ = AJCnt And [to] > 0) Then
                    [to] = 0
                End If

                If [to] <> 0 Then
                    ' With 2 rows, one pitch of drag moves SeliAJ by 2.
                    m_Utility.sKa(SeliAJ, [to] * AJRC.y)
                    m_Utility.rMinMax(SeliAJ, 0, AJCnt)
                    clDr2(0) = clDr2(1)
                    '上下操作であれば
                    '選択
                    cmbAJ.SelectedIndex = m_Math.reCutN(SeliAJ, AJrecutN, 0)
                End If

            End If


            Disp_AJ_bef()

        Else

            tx = ((e.X + AJCePos.x) \ AJXYn.x) * AJRC.y
            ty = (e.Y + AJCePos.y) \ AJXYn.y

            [to] = tx + ty - AJCeID
            ' tx is the pointer's column times AJRC.y and ty its row, matching the column-major
            ' slot numbering of Disp_AJ_bef; subtracting AJCeID and adding the combo index gives
            ' the record.
            tx = ((e.X + AJCePos.x - AJCePos.x Mod AJXYn.x - AJw_2 * 0.5) \ AJXYn.x) * AJRC.y
            ty = (e.Y + AJCePos.y) \ AJXYn.y

            [to] = tx + ty - AJCeID
            SelJA = [to] + cmbAJ.SelectedIndex

            l1.Text = SelJA

            If SelJA > AJCnt Then SelJA = -1
            '描画処理
            Disp_AJ_bef()

            ' The same motoJi check as the battleship strip limits label updates to changes of the
            ' hovered record.
            If motoJi <> SelJA And SelJA > -1 Then
                motoJi = SelJA

                lpName.Text = "" + m_frm11.JinJouhou(SelJA, 1)

                '位置を出す　右はしが
                rPos = m_frm2.GetObjLTtoPos(lHosei)


                m_Utility.sKa(rPos.x, iAJBook.Width)

                Call m_Utility.HaichiYosumi(lpName, iJin, 1, 0, 0)

                l2.Text = SelJA

            Else
                If SelJA = -1 Then
                    lpName.Left = Me.Width
                    ClClear()
                End If

            End If


        End If
    End Sub
    '航空巡洋艦のフォームオブジェクト
    '##############################
    Private Sub iAJBook_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iAJBook.MouseUp
        ' Ends a cruiser drag like the battleship MouseUp, but steps a whole column, and its right
        ' click saves through SaveJDatA_AJ without a mode check.
        Dim s As Integer
        Dim ts As Single
        Dim tx, ty As Single
        Dim [to] As Integer
        Dim N As Integer
        Dim Mx As Integer

        If drFlg <> 1 Then Exit Sub

        drFlg = 0

        m_Common.SetClDr(clDr2(1), e)

        '       ボタンで変化する量
        Mx = C_BookN '入れておく

        tx = clDr2(1).Pos.x
        '移動量とその方向をマーク
        ts = clDr2(0).Pos.x - clDr2(1).Pos.x

        If ts <> 0 Then
            s = Math.Sign(ts)
            'ているカーソル移動
            If Math.Abs(ts) > AJXYn.x * 0.5 Then
                '選択艦隊の総和がセットされている状態であれば

                If (SeliAJ = 0 And s < 0) Or (SeliAJ = AJCnt And s > 0) Then
                Else
                    ' A step here moves SeliAJ by AJRC.y, one column, while the slide still ends
                    ' one pitch over.
                    m_Utility.sKa(SeliAJ, s * AJRC.y)

                    ts = -s * AJXYn.x + ts
                    m_Utility.rMinMax(SeliAJ, 0, AJCnt)

                End If

            End If

            'スクロールさせる
            '###############################################
            For N = 1 To Mx
                m_Utility.sKa(tx, ts / Mx)
                clDr2(1).Pos.x = tx

                Disp_AJ_bef()

                m_Utility.Wait(0.001)
            Next
            Call m_Music.se_Qui("301")
        Else
            If m_frm1.chkMove(clDr2) Then
                If e.Button = MouseButtons.Left Then

                    '選択して、直接使用
                    '###############################################
                    If SelJA > -1 Then
                        l2.Text = m_Data.JDat(SelJA).A_Name
                        Call ResetJinHaiichi(1)

                        mSelJA = SelJA

                        Call m_Music.se_Qui("501")

                        '再度オートコマンド
                        m_frm1.AutoAtcSet(SelSide, SelFi(SelSide))


                        Call CalcAllFleetData() '再計算
                        Call DispSentai()
                        Call m_frm0.CalcFleetPow(SelSide, SelFi(SelSide))
                        Call DispFleetPow(SelSide, SelFi(SelSide))

                    Else
                        l2.Text = "陣形を選んでください"
                    End If
                ElseIf e.Button = MouseButtons.Right Then
                    If SelJA > -1 Then
                        JID = SelJA

                        Call SaveJDatA_AJ()

                    End If

                    saiReadHosei()


                    Call Disp_AJ_bef()

                End If
            End If
        End If

        Call m_Common.crDrReset(clDr2, e)

        '画面セット

        '切り替えセット
        '###############################################
        cmbAJ.SelectedIndex = m_Math.reCutN(SeliAJ, AJrecutN, 0)

        ' prsBarflg brackets the sBar1 update the same way as for sBar0.
        prsBarflg = True
        sBar1.Value = cmbAJ.SelectedIndex
        prsBarflg = False
    End Sub
#End Region

#Region "平陣配置画像ボックス"

    ''' <summary>
    ''' A press in the layout box passes the point through reCutN with the masuwh cell size and
    ''' half-cell offset, then looks up a unit at JaPos within Ur. Only a unit with D_Ships(0) &gt;
    ''' 0 is selected, with its relPos saved in motoPos; if the raw press also hits AtPos within 4,
    ''' SelAtU is set too. drFlg becomes 1 even when nothing is hit.
    ''' </summary>
    Private Sub iJin_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseDown
        Dim i As Integer
        Dim tuPos As m_3DMapJikken.vXyz

        Call m_Common.SetClDr(clDr(0), e)

        tuPos.x = m_Math.reCutN(e.X, m_frm1.masuwh, m_frm1.masuwh * 0.5)
        tuPos.y = m_Math.reCutN(e.Y, m_frm1.masuwh, m_frm1.masuwh * 0.5)

        i = m_frm0.rePosID(tuPos, JaPos, Ur)

        If i > -1 Then
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                If .D_Ships(0) > 0 Then
                    SelU = i
                    motoPos = .oVec.Vec.relPos

                    'クリックしたときの動作
                    i = m_frm0.rePosID(clDr(0).Pos, AtPos, 4)
                    If i > -1 Then
                        SelAtU = SelU
                    End If

                End If
            End With
        End If

        drFlg = 1

    End Sub
    ''' <summary>
    ''' Hover test for the layout box, using the unsnapped point: it returns True and sets clU when
    ''' pPos finds a unit with ships, and sets clAtU when CircleColli_Pos matches pPos against that
    ''' unit's position plus plPos within 4; otherwise it returns False and leaves clU and clAtU as
    ''' they were.
    ''' </summary>
    Private Function Chk_Now_NML(ByVal pPos As m_3DMapJikken.vXyz) As Boolean
        Dim i As Integer
        Dim tuPos As m_3DMapJikken.vXyz

        Chk_Now_NML = False
        i = m_frm0.rePosID(pPos, JaPos, Ur)

        If i > -1 Then
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                If .D_Ships(0) > 0 Then
                    Chk_Now_NML = True
                    clU = i
                    tuPos = m_Common.fKaPos(JaPos(i), plPos)

                    'クリックしたときの動作
                    If m_Utility.CircleColli_Pos(pPos, 0, tuPos, 4) Then
                        clAtU = i
                    End If

                End If
            End With
        End If
    End Function

#End Region

    ''' <summary>
    ''' Resets every click, hover and previous-value tracker to -1; clearing motoJi makes the next
    ''' hover refresh the name label.
    ''' </summary>
    Private Sub ClClear()
        clNML = -1
        clSide = -1
        clFNo = -1
        clU = -1
        clAtU = -1

        motoU = -1
        motoAtU = -1

        motoJi = -1


    End Sub


End Class
