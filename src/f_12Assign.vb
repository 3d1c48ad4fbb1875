''' <summary>
''' Drives a window for keeping up to twenty stored staff line-ups of six people for each of two
''' sides, and for copying them to or from the current fleet. StartSettei must run first: SetZero
''' builds the preset buttons and control arrays, fills AssFlD through Read_AssFlD, and links NowAss
''' to the selected fleet's AUID array. Hover handlers set prAssDat to a preset or to the current
''' fleet, then call AssignSet, which redraws the face strip in iPic in the order held in ifN_f12.N
''' and refreshes the ability strip. Save clones NowAss into the checked preset slot, Load copies
''' prAssDat back into the fleet and asks f_10First to recalculate, and closing the form writes
''' AssFlD back through Save_AssFlD.
''' </summary>
Public Class f_12Assign
    ''' <summary>
    ''' Draw order for the six face slots; N stays Nothing until Initialize is called, which
    ''' ifN_f12_SyokiSet does before filling it with 0..5.
    ''' </summary>
    Private Structure ifNStruc
        Dim N() As Integer
        Sub Initialize()
            ReDim N(5)
        End Sub
    End Structure

    ''' <summary>
    ''' Stored presets indexed (side, preset), sized (1, rbMax) in SetZero; ChkRetKaikyuuJouge and
    ''' buSave_Click edit entries in place.
    ''' </summary>
    Private AssFlD(,) As m_frm12.AssFlData
    ''' <summary>
    ''' Current line-up per side; its AUID is the same array object as the fleet's in fiFD, not a
    ''' copy.
    ''' </summary>
    Private NowAss(1) As m_frm12.AssFlData
    Private tmpAss As m_frm12.AssFlData
    Private rbSide() As System.Windows.Forms.RadioButton
    Private rbFNo() As System.Windows.Forms.RadioButton
    Private rbDat() As System.Windows.Forms.RadioButton
    Private buAbi() As System.Windows.Forms.Button

    Private Const pc_m1000 As String = "1000"
    Private Const pc_m1001 As String = "1001"
    Private Const pc_m1002 As String = "1002"
    Private Const pc_m10022 As String = "10022"
    Private Const pc_m1003 As String = "1003"
    Private Const pc_m1004 As String = "1004"
    Private Const pc_m1005 As String = "1005"
    Private Const pc_m1006 As String = "1006"
    Private Const pc_m1007 As String = "1007"
    Private Const pc_m1008 As String = "1008"
    Private Const pc_m1009 As String = "1009"
    Private Const pc_m1010 As String = "1010"
    Private Const pc_m1011 As String = "1011"
    Private Const pc_m1012 As String = "1012"

    Private RBu1 As RadioButton


    ''' <summary>
    ''' Presets are numbered 0 to rbMax, so 19 gives twenty buttons: rbDat00 from the designer plus
    ''' nineteen built in Set_Control_rbDat.
    ''' </summary>
    Private rbMax = 19
    Private prAssDat As m_frm12.AssFlData
    ''' <summary>
    ''' Last preset index picked per side, -1 for none.
    ''' </summary>
    Private prSelDi(1) As Integer    '選択際Di


    Private clPos(1) As m_Common.cDrug
    Private clOfI As Integer  'イージス上の位置
    Private clFB As Integer   '0:イージス上　1:オブジェクト　－１：該当がない場合
    Private ifN_f12 As ifNStruc
    ''' <summary>
    ''' Slot that AssignSet last drew for, so hovering redraws only when the slot under the mouse
    ''' changes; -1 forces a redraw.
    ''' </summary>
    Private mclOfI As Integer
    ''' <summary>
    ''' Key of the label currently shown, built from clFB, side, fleet and slot, used to skip
    ''' rebuilding the same label.
    ''' </summary>
    Private pr_lpID As String
    Private pr_HelpID As String
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Entry point; every other handler relies on the arrays SetZero fills, so it must run first.
    ''' </summary>
    Public Sub StartSettei()

        SetZero()
    End Sub
    ''' <summary>
    ''' Clones rbDat00 into buttons 1..rbMax in rows of hPL. With hPL = 5, I = 1..4 step right one
    ''' width each, and I = 5 resets x to rbDat00's left and moves down one height, so 00-04 form
    ''' row one, 05-09 row two, and so on.
    ''' </summary>
    Private Sub Set_Control_rbDat()
        Me.SuspendLayout()
        Dim hPL As Integer, pDt As vXyz
        Dim rEn As PosEn
        Set_ObjtoLTWHCe(rEn, rbDat00)
        pDt = rEn.LT
        hPL = 5 '幅　これで横に引き伸ばす
        For I = 1 To rbMax
            RBu1 = New RadioButton
            'データＸを記録
            sKa(pDt.x, rEn.WH.x)
            If I Mod hPL = 0 Then
                pDt = rEn.LT
                pDt.y = rEn.LT.y + (I \ hPL) * rEn.WH.y
            End If

            'プロパティーコピーインスタンス　左上から
            CopyPropertyRB(RBu1, rbDat00)
            'オブジェクト固有のプロパティーを生成
            RBu1.Name = "rbDat" & RetStr0(I, 2)
            ' Labels are 1-based, so rbDat01 reads №2.
            RBu1.Text = "№" & (I + 1)
            RBu1.Location = New Point(pDt.x, pDt.y)

            'とまらないデータへイベントを与える
            AddHandler RBu1.Click, AddressOf rb_Click
            ' Handles clauses cover only rbDat00, so the cloned buttons need these handlers
            ' attached here.
            AddHandler RBu1.MouseUp, AddressOf buSaveLoad_MouseUp
            AddHandler RBu1.MouseMove, AddressOf rbDat_MouseMove
            AddHandler RBu1.MouseLeave, AddressOf rbDat_MouseLeave
            paRbDat.Controls.Add(RBu1)
        Next
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Late-bound copy of only these four properties; everything else on the clone keeps its
    ''' default.
    ''' </summary>
    Public Sub CopyPropertyRB(ByRef pA As Object, pB As Object)
        'プロパティにコピーする項目を記述
        pA.BackColor = pB.BackColor
        pA.Size = pB.Size
        pA.Appearance = pB.Appearance
        pA.TextAlign = pB.TextAlign
    End Sub
    ''' <summary>
    ''' Leaving a preset button puts the preview back to the current fleet.
    ''' </summary>
    Private Sub rbDat_MouseLeave(sender As Object, e As EventArgs) Handles rbDat00.MouseLeave

        prAssDat = NowAss(SelSide)
        AssignSet()
    End Sub
    Private Sub rbDat_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rbDat00.MouseMove
        ' Hovering checks the button, so the hovered preset becomes the one GetSelDi returns for
        ' Save and Load.
        sender.checked = True
        For i = 0 To UBound(rbDat)
            Dim mColor As Drawing.Color
            If rbDat(i).Checked Then mColor = AColor(SelSide) Else mColor = AColor(2)
            rbDat(i).BackColor = mColor
        Next
        ' The preset index comes from the last two characters of the name, e.g. "rbDat07" gives 7.
        Dim Di = GetMoveDi(fRight(sender.name, 2))


        ' Runs before the preview so a preset whose commander has just been removed is shown
        ' without one.
        ChkRetKaikyuuJouge(SelSide, Di)
        prAssDat = AssFlD(SelSide, Di)

        AssignSet()

    End Sub
    ''' <summary>
    ''' Compares the commander's B_RankID(1) with each of slots 1-5. An empty or unknown member
    ''' takes the commander's value, so it cannot raise the flag. E.g. commander 3 and a member 2
    ''' gives 3 &gt; 2, so a message is shown and AUID(0) of the stored preset is cleared.
    ''' </summary>
    Public Sub ChkRetKaikyuuJouge(ByVal pside As Integer, ByVal pDi As Integer)
        Dim Ai As Long
        Dim fl As Boolean = False
        Dim tA(5) As Integer
        With AssFlD(pside, pDi)
            Ai = rAUIDtoAi(.AUID(0))
            ' A preset without a known commander is left unchecked.
            If Ai <= -1 Then Return
            tA(0) = AMst(Ai).B_RankID(1)
            For I = 0 To 5
                Ai = rAUIDtoAi(.AUID(I))
                tA(I) = tA(0)
                If Ai > -1 Then tA(I) = AMst(Ai).B_RankID(1)
                If tA(0) > tA(I) Then fl = True
                '提督が下位の場合にTRuEにする。、司令官より階級が上の部下がいないかどうかをチェック
            Next
            Dim sMsg As String = "", sUp As String = ""
            If fl Then
                sKa(sUp, retName_AUID(.AUID(0), 1, "") & " ")
                sMsg = "司令官より高い階級の幕僚が存在します。" & NL(2) & "司令官 " & sUp & "を解任します。 "
                Show_fMsg(sMsg, 0, 0, -1, -1, "001", 0, "", 1.0!, "")
                AssFlD(pside, pDi).AUID(0) = ""
            End If
        End With
    End Sub
    ''' <summary>
    ''' The string converts implicitly to Integer; a non-numeric suffix would fail here.
    ''' </summary>
    Public Function GetMoveDi(ByVal pI As String) As Integer
        Return pI
    End Function
    ''' <summary>
    ''' The order matters: the buttons must exist before rbDat looks them up by name, AssFlD must be
    ''' initialized before Read_AssFlD fills it, and NowAss must be set before Set_SelSide_Fno
    ''' copies it into prAssDat.
    ''' </summary>
    Private Sub SetZero()
        ifN_f12_SyokiSet()
        Set_Control_rbDat()
        ReDim rbDat(rbMax)
        For I = 0 To rbMax
            rbDat(I) = paRbDat.Controls("rbDat" & RetStr0(I, 2))
        Next

        ReDim AssFlD(1, rbMax)

        For SI = 0 To 1
            For DI = 0 To rbMax
                AssFlD(SI, DI).Initialize()
            Next
        Next
        prAssDat.Initialize()
        tmpAss.Initialize()
        prSelDi(0) = -1
        prSelDi(1) = -1
        ReDim rbSide(1)
        rbSide(0) = paSide.Controls("rbSide0")
        rbSide(1) = paSide.Controls("rbSide1")
        ReDim rbFNo(4)
        For I = 0 To 4
            rbFNo(I) = paFNo.Controls("rbFNo" & I)
        Next
        Set_NowAssData()
        SetDispFlBu(SelSide)

        Set_SelSide_Fno(SelSide, SelFi(SelSide))

        Read_AssFlD(AssFlD)
        ReDim buAbi(5)
        For I = 0 To UBound(buAbi)
            buAbi(I) = Me.Controls("buAbi" & I)
        Next
        Set_BuAbi()
    End Sub
    ''' <summary>
    ''' Starts the draw order at 0..5; SortifN later reorders it.
    ''' </summary>
    Public Sub ifN_f12_SyokiSet()
        ifN_f12.Initialize()
        For I = 0 To 5
            ifN_f12.N(I) = I
        Next
    End Sub
    ''' <summary>
    ''' Splits iAbi's width into six equal cells and centres each button in one. E.g. width 300,
    ''' left 10, button width 20 gives sm = 50 and lefts 25, 75, 125 and so on.
    ''' </summary>
    Private Sub Set_BuAbi()
        Dim sm As Single
        sm = iAbi.Width / (UBound(buAbi) + 1)
        buAbi(0).Left = iAbi.Left + (sm * 0.5) - (buAbi(0).Width * 0.5)
        buAbi(0).BackColor = AbiColor(0)
        For I = 1 To UBound(buAbi)
            buAbi(I).Left = buAbi(I - 1).Left + sm
            buAbi(I).BackColor = AbiColor(I)
        Next
    End Sub

    ''' <summary>
    ''' Assigns the array reference, so later changes through NowAss reach the fleet data; it must
    ''' be rerun whenever SelFi changes.
    ''' </summary>
    Private Sub Set_NowAssData()
        '現在艦隊の部下データ読み込み
        For SI = 0 To 1
            NowAss(SI).AUID = fiFD(SI, SelFi(SI)).AUID
        Next
    End Sub
    ''' <summary>
    ''' f12Ka decides which of the five fleet buttons a side shows.
    ''' </summary>
    Private Sub SetDispFlBu(ByVal pSide As Integer)
        For I = 0 To 4
            rbFNo(I).Visible = f12Ka(pSide, I)
        Next
    End Sub
    ''' <summary>
    ''' Marks the chosen side and fleet in that side's colour, resets all others to AColor(2), and
    ''' previews the current fleet.
    ''' </summary>
    Private Sub Set_SelSide_Fno(ByVal pSide As Integer, ByVal pFi As Integer)
        SetDispFlBu(pSide)
        rbSide(pSide).Checked = True
        rbFNo(pFi).Checked = True
        For I = 0 To UBound(rbSide)
            rbSide(I).BackColor = AColor(2)
        Next
        For I = 0 To UBound(rbFNo)
            rbFNo(I).BackColor = AColor(2)
        Next
        rbSide(pSide).BackColor = AColor(pSide)
        rbFNo(pFi).BackColor = AColor(pSide)
        se_pi()
        prAssDat = NowAss(pSide)
        AssignSet()
    End Sub
    '艦隊選択データ登録ロード
    Private Sub AssignSet()
        Dim n As Long, Tag As Integer, im As Image, aSide As Integer, aFi As Integer
        aSide = SelSide
        aFi = SelFi(SelSide)
        Dim Pic As New Bitmap(iPic.Width, iPic.Height)
        g = Graphics.FromImage(Pic)
        p = New Pen(Color.White, 1)

        For K = 0 To 5
            Dim I As Integer = ifN_f12.N(K)
            Dim tSS As String = "", str As String = ""

            ' An empty or unknown ID gives -1 and falls to the placeholder face.
            n = rAUIDtoAi(prAssDat.AUID(I))
            If n > -1 Then
                With AMst(n)

                    sKa(str, retName_AUID(.A_UniID, 1, ""))
                    Dim sP As vXyz = eiFaP(I).Ce
                    im = GFace(n)
                    ' Scales the face so its width matches the slot box, e.g. a 60-wide box and a
                    ' 120-wide image give 0.5.
                    Dim by1 As Single = eiFaP(I).WH.x / im.Width
                    GDraw_Custam_Pos(g, sP, im, by1, True)
                    If I = 0 Then
                        Dim df As New vXyz
                        df.x = 3 : df.y = 1

                        im = GGrade(aSide, .B_RankID(1))

                        Dim dP As vXyz = gPos.Pos

                        sKaPos(dP, eiFaP(I).LT, 1)
                        sKaPos(dP, df, 1)

                        dP = dPos
                        ' The grade badge is placed from the slot's top-left corner, half a scaled
                        ' badge width plus 2 in from the left, and near the bottom of the slot.
                        sKaPos(dP, eiFaP(I).LT, 1)

                        sKa(dP.x, im.Width * gPos.by * 0.5 + 2)
                        sKa(dP.y, eiFaP(I).WH.y - im.Height * gPos.by * 0.5 - 1)
                        GDraw_Custam_Pos(g, dP, im, gPos.by, False)
                    End If
                End With
            Else
                Dim sP As vXyz = eiFaP(I).Ce
                im = GFace(0)
                Dim by1 As Single = eiFaP(I).WH.x / im.Width
                Com_SimplePos_Touka(g, im, sP, by1, True, 1.0!, 0.0!)
            End If
            ' Only slot 0 feeds the caption: post name, line break, then the commander's name,
            ' which stays empty when the slot is unfilled.
            If I = 0 Then
                stKa(tSS, reSyokusekiName(aSide, aFi, I, 0) & NL(1))
                stKa(tSS, str)
                elN.Text = tSS
            End If
        Next
        iPic.Image = Pic
        g.Dispose()
        AbiDisp(iAbi)
    End Sub
    Private Sub buClose_Click(sender As System.Object, e As System.EventArgs) Handles buClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the first checked side button as SelSide, then redisplays that side's selected fleet.
    ''' </summary>
    Private Sub rbSide_Click(sender As Object, e As EventArgs) Handles rbSide0.Click, rbSide1.Click
        For I = 0 To UBound(rbSide)
            If rbSide(I).Checked Then SelSide = I : Exit For
        Next
        Set_SelSide_Fno(SelSide, SelFi(SelSide))
    End Sub

    Private Sub rbFNo_Click(sender As Object, e As EventArgs) Handles _
        rbFNo0.Click, rbFNo1.Click, rbFNo2.Click, rbFNo3.Click, rbFNo4.Click
        For I = 0 To UBound(rbFNo)
            If rbFNo(I).Checked Then SelFi(SelSide) = I : Exit For
        Next

        ' Relinks NowAss to the newly chosen fleet before it is displayed.
        Set_NowAssData()
        Set_SelSide_Fno(SelSide, SelFi(SelSide))

    End Sub
    Private Sub rb_Click(sender As Object, e As EventArgs) Handles rbDat00.Click
        Yobidashi_paSelectBef(sender)
        se_pi()
    End Sub
    Private Sub Yobidashi_paSelectBef(sender As Object)
        Yobidasi_paSelect(sender)
    End Sub
    ''' <summary>
    ''' Places paSelect beside the clicked button, offset from paRbDat's top-left by a quarter of
    ''' its width and 80% of its height. It is hidden while it moves, then kept inside the form with
    ''' a margin of 3.
    ''' </summary>
    Private Sub Yobidasi_paSelect(sender As Object)
        'パネル後ろの呼び出しもと位置
        Dim P1 As vXyz
        Get_ObjLT(P1, paRbDat)

        'パネルを格納すべき位置
        sKa(P1.x, paSelect.Width * 0.25)
        sKa(P1.y, paSelect.Height * 0.8)

        'ボタンの配置を呼び出しもと位置に置く
        'ボタンの表示がオンになる

        paSelect.Visible = False
        paSelect.BringToFront()
        HaichiYosumi(paSelect, sender, 16, P1.x, P1.y)
        ObjInArea(paSelect, Me, 3, 3)

        paSelect.Visible = True
        se_pi()
    End Sub
    Private Sub f_12Assign_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stored presets persist only through this call, so changes are written when the window
        ' closes.
        Save_AssFlD(AssFlD)
    End Sub
    Private Sub paRbDat_MouseMove(sender As Object, e As MouseEventArgs) Handles paRbDat.MouseMove, Me.MouseMove
        paSelect_Kesu()
    End Sub

    ''' <summary>
    ''' Hides the popup by moving it past the right edge instead of setting Visible; the check skips
    ''' the move when it is already off screen.
    ''' </summary>
    Private Sub paSelect_Kesu()
        If paSelect.Left >= Me.Width Then Exit Sub
        paSelect.Left = Me.Width
    End Sub
    Private Sub buLoad_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles buLoad.MouseMove
        ' Previews the checked preset, so what is shown is exactly what buLoad_Click will copy.
        prSelDi(SelSide) = GetSelDi()
        prAssDat = AssFlD(SelSide, prSelDi(SelSide))

        AssignSet()
    End Sub

    Private Sub buSave_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles buSave.MouseMove

        ' Previews the current fleet, which is what Save would store.
        prAssDat = NowAss(SelSide)
        AssignSet()
    End Sub

    Private Sub buSaveLoad_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles buSave.MouseUp, buLoad.MouseUp, paSelect.MouseUp, rbDat00.MouseUp
        ' A right click closes the popup.
        If e.Button = Windows.Forms.MouseButtons.Right Then paSelect_Kesu()
    End Sub

    ''' <summary>
    ''' True when every ID is empty; a zero-length array also gives True because the loop never
    ''' runs.
    ''' </summary>
    Public Function GetMujin(ByVal pAUID() As String) As Boolean
        GetMujin = True
        For I = 0 To UBound(pAUID)
            If pAUID(I) <> "" Then GetMujin = False
        Next
    End Function

    Private Sub buSave_Click(sender As Object, e As EventArgs) Handles buSave.Click
        paSelect_Kesu()
        Dim msg As String = ""

        ' An empty fleet cannot be saved over a preset.
        If GetMujin(NowAss(SelSide).AUID) Then
            stKa(msg, "登録する艦隊別配属情報がありません。")
            Show_fMsg(msg, 0, 0, -1, -1, "001", 0, "", 1.0!, "")
            Exit Sub
        End If
        Dim pA As String = GetFlAssMember(NowAss(SelSide).AUID)
        msg = ""
        Dim Di As Integer = GetSelDi()
        prSelDi(SelSide) = Di
        ' The prompt lists the slot's old line-up, or 未登録 when it is empty, then the new line-up
        ' after an arrow.
        stKa(msg, "№" & (Di + 1) & " ")
        Dim sN As String = ""
        Dim bo As Boolean
        bo = GetMujin(AssFlD(SelSide, Di).AUID)
        If bo Then
            stKa(msg, "　未登録　" & NL(1))
        Else
            sN = GetFlAssMember(AssFlD(SelSide, Di).AUID)

            stKa(msg, sN & " " & NL(1))

        End If


        stKa(msg, "" & NL(1))
        stKa(msg, "　→　" & pA & "" & NL(2))
        stKa(msg, "№" & (Di + 1) & "登録データを　")
        stKa(msg, "上記の通り更新します。")
        stKa(msg, "　よろしいですか？" & NL(1))

        Show_fMsg(msg, 1, 1, -1, -1, "001", 0, "", 1.0!, "")
        If fMsgP.rOkFlg = 1 Then
            ' Clone stores an independent copy, so later changes to the fleet leave the preset
            ' unchanged.
            AssFlD(SelSide, Di).AUID = NowAss(SelSide).AUID.Clone()
            se_Gasyan()
        Else
            se_Pyui()
            MsgBox("キャンセルしました。")
        End If


    End Sub
    ''' <summary>
    ''' Returns the highest checked preset index, or -1 when none is checked.
    ''' </summary>
    Public Function GetSelDi()
        GetSelDi = -1
        For I = 0 To UBound(rbDat)
            If rbDat(I).Checked Then GetSelDi = (I)
        Next
    End Function
    Private Sub buLoad_Click(sender As Object, e As EventArgs) Handles buLoad.Click
        paSelect_Kesu()
        ' The preset's names go into the fleet's own array, which fiFD and ffiFD share.
        prAssDat.AUID.CopyTo(NowAss(SelSide).AUID, 0)
        f_10First.ZenKanKeisan()

        AssignSet()

    End Sub
    ''' <summary>
    ''' Hit-tests the pointer against the six slot boxes; if boxes overlap, the last match wins, and
    ''' -1 means none.
    ''' </summary>
    Private Sub Chk_Now_ClNum(pDrP As cDrug)
        clOfI = -1
        clFB = 0
        For I = 0 To UBound(eiFaP)

            If PosInPosEn(eiFaP(I), pDrP.Pos) Then
                clOfI = I

            End If
        Next
        If GetFlg_PMode() Then elN.Text = clOfI & " " & (clFB)
    End Sub
    ''' <summary>
    ''' Index of the first element equal to pN; when nothing matches it returns 0.
    ''' </summary>
    Public Function SerchArrInN(ByVal pArr() As Integer, ByVal pN As Long) As Long
        SerchArrInN = 0
        For I = 0 To UBound(pArr)
            If pArr(I) = pN Then Return I
        Next
    End Function
    ''' <summary>
    ''' Moves the hovered slot to the end of the draw order, so it is painted on top. E.g. N = 0..5
    ''' and clOfI = 2 swap through 0,1,3,2,4,5 and 0,1,3,4,2,5 to 0,1,3,4,5,2.
    ''' </summary>
    Private Sub SortifN()
        If clOfI = -1 Then Exit Sub
        Dim I As Integer = SerchArrInN(ifN_f12.N, clOfI)
        For N = I To 4
            SwapAB(ifN_f12.N(N), ifN_f12.N(N + 1))
        Next

    End Sub
    ''' <summary>
    ''' Resets mclOfI as well, so the next hover redraws.
    ''' </summary>
    Public Sub lpName_Clear()
        lpName.Left = Me.Width
        mclOfI = -1
    End Sub
    ''' <summary>
    ''' Hit-tests, reorders and redraws the faces, then positions a name label beside the slot under
    ''' the pointer.
    ''' </summary>
    Private Sub iPic_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iPic.MouseMove
        SetClDr(clPos(1), e)
        Chk_Now_ClNum(clPos(1))
        Dim sP As vXyz

        Dim sKD As String = fRight(sender.name, 2)
        SelFoi = clOfI
        SortifN()
        If mclOfI <> clOfI Then AssignSet() : mclOfI = clOfI
        ' E.g. clFB 0, side 1, fleet 2, slot 3 gives "0123"; the same key means the label is
        ' already right.
        If pr_lpID = (clFB & SelSide & SelFi(SelSide) & SelFoi) Then Exit Sub

        If clOfI = -1 Then lpName_Clear() : Exit Sub

        lpName.BackColor = AColor(SelSide)
        With eiFaP(clOfI)
            sP.x = iPic.Left + .LT.x + .WH.x + 9
            sP.y = iPic.Top + .LT.y + 2
        End With
        Dim CN As String = fiFD(SelSide, SelFi(SelSide)).AUID(SelFoi)
        Dim Ai As Long = rAUIDtoAi(CN)
        Dim S As String = ""
        If Ai > -1 Then
            sKa(S, retAUIDtoSyokuseki(CN, 0) & NL(1))

            sKa(S, retNameAbiCreNext(CN, 0))
            lpName.Text = S
            lpName.BringToFront()

            'ここですでに位置を決めている
            If SelFoi = 0 Then
                ' For the commander slot the label is lifted so its bottom edge lines up with the
                ' slot's bottom.
                sKa(sP.y, (-lpName.Height + eiFaP(clOfI).WH.y))
            End If
            SetObj(lpName, sP.x, sP.y, 0, 0)
            pr_lpID = (clFB & SelSide & SelFi(SelSide) & SelFoi)
            ' If the label runs past the right edge it moves below the slot, and if it still
            ' overflows it is pulled back to 3 pixels inside the edge.
            If (lpName.Left + lpName.Width) > ClientSize.Width Then
                sP.x = iPic.Left + eiFaP(clOfI).LT.x + 2
                sP.y = iPic.Top + eiFaP(clOfI).LT.y + eiFaP(clOfI).WH.y + 9
                SetObj(lpName, sP.x, sP.y, 0, 0)
            End If
            If (lpName.Left + lpName.Width) > ClientSize.Width Then
                sP.x = ClientSize.Width - lpName.Width - 3
                SetObj(lpName, sP.x, sP.y, 0, 0)
            End If
        Else
            sKa(S, reSyokusekiName(SelSide, SelFi(SelSide), SelFoi, 1))
            lpName.Text = S
            lpName.BringToFront()

            SetObj(lpName, sP.x, sP.y, 0, 0)
            ' -1 never equals a built key, so an empty slot's label is rebuilt on every move.
            pr_lpID = (-1)
        End If
        If GC.Help Then
            Dim u1 As String = pc_m1002, u3 As Boolean = clFB = 1 And SelSide = 0
            If u3 Then u1 = pc_m1001
            Dim r_ID As String = SelSide & SelFi(SelSide) & u1
            SimpleHelp_bef(pr_HelpID, u1, r_ID)
        End If
        lpName.Visible = False
    End Sub
    ''' <summary>
    ''' A left click opens a form (f_19 for a filled slot when clFB = 1 on side 0, otherwise f_0);
    ''' any other button empties the slot. Either way f_10First is recalculated and the strip
    ''' redrawn.
    ''' </summary>
    Private Sub iPic_MouseUp(sender As Object, e As MouseEventArgs) Handles iPic.MouseUp
        If clOfI = -1 Then Exit Sub
        Dim sKD As String = fRight(sender.name, 2)
        SelFoi = clOfI
        Dim CN As String = NowAss(SelSide).AUID(SelFoi)

        'ここは開かない
        If e.Button = Windows.Forms.MouseButtons.Left Then

            lpName_Clear()
            Dim Ai As Long = rAUIDtoAi(CN)
            If clFB = 1 And Ai > -1 And SelSide = 0 Then

                f19_SelSide = SelSide
                se_Qui("402", 1)
                f_19Show(CN)
                se_Qui("501", 1)

            Else
                TLstFlg1 = 1
                se_Qui("402", 1)
                f_0Show()
            End If
        Else
            NowAss(SelSide).AUID(SelFoi) = ""

            ' Units attached to the removed slot through B_AtcNo are moved to slot 0.
            For I = 0 To UBound(fiUD, 3)
                With fiUD(SelSide, SelFi(SelSide), I)
                    If .B_AtcNo = SelFoi Then .B_AtcNo = 0
                End With
            Next
            se_Qui("402", 1)
            lpName_Clear()
        End If


        ' Refreshes the main form's display and fleet figures and saves its stage data in this
        ' order before the local redraw.
        f_10First.AssignSet_2(-1)
        AutoAtcSet(SelSide, SelFi(SelSide))
        CalcFleetPow(SelSide, SelFi(SelSide))
        f_10First.FiJinDisp(SelSide, -1)

        f_10First.f_10_BackImageDispBef(f_10First.iBFBack, f_10First.picMapBackD, False)
        f_10First.SavetoAssData_Bef(GC.SelStage)
        f_10First.ZenKanKeisan()

        AssignSet()
    End Sub

    ''' <summary>
    ''' Draws six ability icons, one per sixth of the width. Each is scaled by D_Hosei(I) - 0.5
    ''' limited to 0.5..2, e.g. 1.2 gives 0.7, and its value is printed in black one pixel up and
    ''' left, then in white, giving a shadow.
    ''' </summary>
    Public Sub AbiDisp(ByVal pObj As PictureBox)
        Dim p1 As New Bitmap(iAbi.Width, iAbi.Height)
        g = Graphics.FromImage(p1)
        Dim Fnt = New System.Drawing.Font(lpName.Font.Name, lpName.Font.SizeInPoints)
        Dim im As Image, by As Single
        Dim di As vXyz, sm As vXyz
        Dim arg_1 As New StringFormat()
        arg_1.Alignment = StringAlignment.Center

        by = pObj.Width / 6
        sm.x = by * 0.5 - 3
        sm.y = pObj.Height * 0.5 - 3
        di.x = by
        With fiFD(SelSide, SelFi(SelSide))
            For I = 0 To 5
                im = G_Abi(I)
                Dim by1 As Single = .D_Hosei(I) - 0.5
                rMinMax(by1, 0.5, 2)
                GDraw_Custam_Pos(g, sm, im, by1, False)

                Dim di8 As vXyz, mrect As RectangleF

                di8.x = sm.x - 15 - 1
                di8.y = sm.y + 3 - 1
                mrect = New RectangleF(di8.x, di8.y, _
                       30, 15)
                g.FillRectangle(Brushes.Transparent, mrect)

                g.DrawString(.D_Hosei(I), Fnt, Brushes.Black, mrect, arg_1)

                di8.x = sm.x - 15
                di8.y = sm.y + 3
                mrect = New RectangleF(di8.x, di8.y, _
                              30, 15)
                g.FillRectangle(Brushes.Transparent, mrect)

                g.DrawString(.D_Hosei(I), Fnt, Brushes.White, mrect, arg_1)
                ' Moves one cell to the right for the next icon.
                sKaPos(sm, di, 1)

            Next
        End With
        iAbi.Image = p1
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Skips when help is off or when the same ID is already shown, so moving within one area does
    ''' not reset the text.
    ''' </summary>
    Public Sub SimpleHelp_bef(ByVal pr_ID As String, _
                       ByVal pN As String, _
                       Optional ByVal pSet As String = "")
        If GC.Help = False Then Exit Sub
        If pSet = "" Then pSet = pN
        If pr_ID = pSet Then Exit Sub
        SetHelp(pN, pSet)
    End Sub
    ''' <summary>
    ''' Returns Nothing when the ID is not found, which compares equal to "" in SetHelp.
    ''' </summary>
    Public Function GetHelpMsg(ByVal pN As String) As String
        Dim hN = bSearch(HsArr, pN, 0)
        If hN > -1 Then
            GetHelpMsg = (Help(hN).text)
        End If
    End Function
    ''' <summary>
    ''' pr_HelpID becomes the string "-1", which does not match the IDs built in iPic_MouseMove.
    ''' </summary>
    Private Sub lHelp_Clear()
        pr_HelpID = -1
        lHelp.Visible = False
        lHelp.Text = ""
    End Sub
    ''' <summary>
    ''' The ID is recorded even when no text is found, so SimpleHelp_bef does not look the same ID
    ''' up again.
    ''' </summary>
    Private Sub SetHelp(ByVal pN As String, Optional ByVal pSetID As String = "")
        pr_HelpID = pSetID
        If pSetID = "" Then pr_HelpID = pN
        If pN = "" Then Exit Sub

        Dim str As String = GetHelpMsg(pN)
        If str = "" Then Exit Sub
        lHelp.Text = str
        lHelp.BringToFront()
        lHelp.AutoSize = True
        ObjInArea(lHelp, Me, 3, 3)
        lHelp.Visible = True

    End Sub

End Class
