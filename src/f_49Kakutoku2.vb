''' <summary>
''' Runs a card-flip bonus screen. It generates reward cards (ship units, admirals, icons and
''' surplus money), lays them out face down, lets the player shuffle and flip a limited number of
''' them, and applies each flipped reward to the game masters before saving. StartSettei sets things
''' up in order: SetZero loads images and builds probability tables, GetMaeItem fills preGItem
''' through the New* generators and positions the cards, and ImageSakusei renders one face bitmap
''' per card. The shared f_49EnFlg carries the stage: 1 after generation, 2 after the deal
''' animation, 3 after the shuffle click, and 4 once p49_GetN cards are flipped or every card was
''' awarded directly. GetI counts items while they are generated, then is reset to count flipped
''' cards, whose indices GetID records, and DispImage redraws the whole board from these.
''' </summary>
Public Class f_49Kakutoku2
    ''' <summary>
    ''' Slots still free for generated items. It starts at p49_DispN in SomeSet, and each ship,
    ''' admiral or icon placed lowers it by one; NewYosan then fills the remaining slots with money.
    ''' </summary>
    Dim GetMaxN As Integer 'カード上限数、中身有り
    Dim GetIconN As Integer 'イコン獲得上限

    ''' <summary>
    ''' Centre and radius of the card layout from PositionSet; DispImage also positions cards
    ''' relative to this point during the deal and shuffle animations.
    ''' </summary>
    Dim fCe As vXyz 'トランプ初期位置
    ''' <summary>
    ''' Set while DispPreItem_02_shuffle runs, so a second call returns at once.
    ''' </summary>
    Dim ClFlg As Boolean 'クリック判定

    ''' <summary>
    ''' Card indices in shuffled order; PositionSet hands out layout slots in this order.
    ''' </summary>
    Dim rID() 'ランダムでめくる順番をこれに添える。
    ''' <summary>
    ''' Indices of cards whose flip reveals every card. It holds one or two entries, or is erased
    ''' when pr_AllCnt is 0.
    ''' </summary>
    Dim AllID() '全部で０くらいの確率で発生するID
    ''' <summary>
    ''' Filled in SetZero and used by NewTeitoku to limit candidates by C_GetCnt \ 10. NewShip_2
    ''' overwrites it with 2, and ships are generated before admirals.
    ''' </summary>
    Dim prGoukeiBCnt As Long '艦隊数
    ''' <summary>
    ''' Per IcMst index, how many times NewIcon drew that icon in this run; tmpN holds the total.
    ''' StartSettei resets both.
    ''' </summary>
    Dim tmpIC() '獲得候補のイコンID
    Dim tmpN As Long '候補数

    ''' <summary>
    ''' Tallies of how often the two-card and one-card all-flip cases were rolled.
    ''' </summary>
    Dim tesAll(1) '検証用

    ''' <summary>
    ''' Which item kinds GetMaeItem generates, parsed from the flag strings in StartSettei.
    ''' </summary>
    Dim pr_NShip As Boolean '船
    Dim pr_NTeitoku As Boolean '提督
    Dim pr_NIc(5) As Boolean 'イコン
    Dim pr_NYosan As Boolean '余算

    Dim GcUra As Image
    Dim GcKara As Image
    Dim GMoney As Image '余算
    Dim G3000 As Image
    Dim GAll As Image 'ぜんぶ
    Dim GGet As Image
    Dim LvG(2) As Image
    Dim EqG As Image


    Dim CardEn As PosEn
    ''' <summary>
    ''' Number of all-flip cards (0, 1 or 2), which is also the number of entries in AllID.
    ''' </summary>
    Dim pr_AllCnt As Integer '一括が、どれでも１になっているか集計する
    ''' <summary>
    ''' Probability bands over the icon list. Each entry holds a normalized weight and the range
    ''' perSt to perEd that GetIcMi tests a random value against; zero-weight entries keep -1, -1.
    ''' </summary>
    Dim IcPer() As IcYPer
    ''' <summary>
    ''' One entry per run of consecutive IcMst rows sharing an A_YID, recording the first and last
    ''' row of that run.
    ''' </summary>
    Dim YPer() As IcYPer
    Const C_ZenOmo As Integer = 1
    Const C_ZenUra As Integer = 2

    ''' <summary>
    ''' Which save routine runs when awarding ends; f49_GetItemUpdate sets them.
    ''' </summary>
    Dim sFlg(3) As Boolean 'データ記録、船、提督、イコン、資金テキスト

    Dim pr_mekuriflg As Boolean 'めくり処理中なら真。クリックきかない。
    ''' <summary>
    ''' Last digit of each icon UID, so UIDs made within the same second still differ.
    ''' </summary>
    Dim IcUIDNewN As Integer = 0 '新規イコンUIDを作るために必要、N増やせばユニークになる

    Dim pr_AtbP As vXyz
    Dim pr_RankP As vXyz
    Dim AtbP As AngBe
    Dim LvP As AngBe
    Dim EqP As AngBe
    Dim tlv As Integer 'レベルアップ考慮
    Dim Ici As Integer
    Dim diI As Integer
    Dim moI As Integer
    Dim disFlg As Boolean

    ''' <summary>
    ''' Card under the pointer (-1 for none) and the card whose info label was last shown.
    ''' iBG_MouseMove compares them so the label is not rebuilt on every move.
    ''' </summary>
    Dim motoclNML As Integer = -1
    Dim clXY(2) As vXyz
    Dim clPos(1) As cDrug
    Dim clNML As Integer 'クリック位置にいるカードのID


    ''' <summary>
    ''' In development mode the reset and visibility buttons appear. txtSe and txtMise end hidden in
    ''' every mode, because the later lines override the first assignment.
    ''' </summary>
    Public Sub SetDebObj()
        Dim tmpb As Boolean = GetFlg_PMode()
        buReset.Visible = tmpb
        txtSe.Visible = tmpb
        txtMise.Visible = tmpb
        txtSe.Visible = False
        txtMise.Visible = False

        buVis.Visible = tmpb
    End Sub

    ''' <summary>
    ''' Each flag string holds one character per kind, and "1" enables that kind; for example, p124
    ''' "101" turns on ships and money but not admirals. The counts used later come from the p49_*
    ''' values read in SomeSet.
    ''' </summary>
    Public Sub StartSettei(pN As Integer, Optional pDispN As Integer = 0, Optional pflg As Integer = 0, Optional p124 As String = "111", Optional p3_12345 As String = "11111", Optional p3_Etc As String = "")
        pr_NShip = CBool(Mid(p124, 1, 1) = 1) '船
        pr_NTeitoku = CBool(Mid(p124, 2, 1) = 1) '提督
        ' Only indices 1 to 5 are parsed, and category 4 is forced off on each pass, so pr_NIc(0)
        ' and pr_NIc(4) are never enabled here.
        For i = 1 To UBound(pr_NIc)
            pr_NIc(i) = CBool(Mid(p3_12345, i, 1) = 1) 'イコン
            pr_NIc(4) = False '今は無効
        Next
        pr_NYosan = CBool(Mid(p124, 3, 1) = 1) '余算

        ' tmpIC gets one counter per icon master row, starting from zero for this run.
        ReDim tmpIC(UBound(IcMst))
        tmpN = 0

        SetDebObj() '開発モードか調べる。

        BGRandom(iBG)

        Erase preGItem
        Erase GetItem
        Erase GetID

        ' An I_ID of -1 marks "no item"; Disp_TextKeihin tests the first card for it.
        ReDim preGItem(0)
        preGItem(0).I_ID = -1
        ReDim GetItem(0)
        ReDim GetID(0)
        GetI = 0
        ' The close button stays hidden during a fresh run; DispText is what shows it.
        If f_49EnFlg = 0 Then
            buClose.Visible = False
        End If
        ' The order matters. SetZero sizes preGItem and builds the tables and card size that
        ' GetMaeItem needs, and ImageSakusei renders faces from the items GetMaeItem produced.
        SetZero() 'はじめに動かす
        GetMaeItem() '割り当て
        ImageSakusei()
        ' A nonzero DispNSeigen overrides the per-kind counts in the generators; clearing it after
        ' generation limits its effect to one run.
        DispNSeigen = 0
    End Sub

    Sub SetZero()
        ' Sizes the form around the message label, using lMsg.Left as the margin on the right and
        ' below, plus a fixed 16 and 39 pixels.
        Me.Width = lMsg.Left + lMsg.Width + lMsg.Left + 16
        Me.Height = lMsg.Top + lMsg.Height + lMsg.Left + 39

        ' Images must load first, because SomeSet reads GcUra's size for the card hit area.
        GazoRead()
        SomeSet()
        prGoukeiBCnt = Get_GoukeiBCnt(1) '艦隊数
    End Sub

    Sub GazoRead()
        ' The paths are relative to the current directory, and Image.FromFile throws if a file is
        ' missing.
        GcUra = System.Drawing.Image.FromFile("Card/cUra.gif")
        GcKara = System.Drawing.Image.FromFile("Card/cKara.gif")
        GMoney = System.Drawing.Image.FromFile("Gazo/money.gif")
        G3000 = System.Drawing.Image.FromFile("Icon/Ic3000.gif")
        GAll = System.Drawing.Image.FromFile("Gazo/All.gif")
        GGet = System.Drawing.Image.FromFile("Gazo/GGet.gif")
        ' Files icL0 to icL2 go into LvG(0) to LvG(2); ImageSakusei uses index 0 for small pips
        ' and the others for larger level marks.
        For i = 0 To 2
            LvG(i) = System.Drawing.Image.FromFile("Icon/icL" & i & ".gif")
        Next
        EqG = System.Drawing.Image.FromFile("Icon/icEq0.gif")
    End Sub

    ''' <summary>
    ''' 表示順をランダムに並べ直す。　他
    ''' </summary>
    Sub SomeSet()
        Dim bb As Boolean = True
        ' One slot per allowed flip plus one, all set to -1. Card indices start at 0, so -1 never
        ' matches in chkGetID.
        ReDim GetID(p49_GetN) '獲得アイテムが見つかった場所が入っている。
        InitArray_Ob(GetID, -1)

        ' preGItem gets exactly p49_DispN cards; with 0 the array becomes empty.
        GetMaxN = p49_DispN
        ReDim preGItem(GetMaxN - 1)

        Dim tmpy As Integer
        Dim per As Single
        Dim g As Single

        For i = 0 To UBound(preGItem)
            preGItem(i).Icon.Initialize()
        Next

        GetI = 0
        txtSe.Text = p49_GetN
        txtMise.Text = GetMaxN
        CardEn.WH.x = GcUra.Width
        CardEn.WH.y = GcUra.Height
        Erase AllID

        pr_AllCnt = 0
        ' A single roll for the all-flip bonus: 1 in 100 gives two all-flip cards, otherwise 1 in
        ' 10 gives one.
        If p49_GetAll = 1 Then
            If rTrue(0.01) Then '1/100
                ReDim AllID(1)
                pr_AllCnt = 2
                sKa(tesAll(1), 1)
            ElseIf rTrue(0.1) And bb Then '1/10
                ReDim AllID(0)
                pr_AllCnt = 1
                sKa(tesAll(0), 1)
            End If
        End If

        If pr_AllCnt > 0 Then
            InitArray_Ob(AllID, -1)
            Dim tmpID As Integer = 0
            ' Each entry is a random card index. When the second draw equals the first, lowering i
            ' makes the loop draw that slot again, so the two entries end up distinct.
            For i = 0 To UBound(AllID)
                AllID(i) = rRndCI(UBound(preGItem), 0)
                If i > 0 Then
                    If AllID(i) = tmpID Then
                        sKa(i, -1)
                    End If
                End If
                tmpID = AllID(i)
            Next
        End If

        Erase YPer

        ' tmpy is raised before its first use, so runs start at YPer(1). For example, A_YID values
        ' 1, 1, 2 give YPer(1) covering rows 0 to 1 and YPer(2) covering row 2.
        tmpy = 0
        Dim tmpYID As Integer = -1
        For i = 0 To UBound(IcMst)
            With IcMst(i)
                If tmpYID <> .A_YID Then

                    sKa(tmpy, 1)

                    ReDim Preserve YPer(tmpy)
                    YPer(tmpy).a_st = i
                    tmpYID = .A_YID
                End If
                YPer(tmpy).a_ed = i
            End With
        Next

        ' Weights come from C_GetPer, with category 4 set to zero. g collects their sum, so the
        ' division below makes the weights add up to 1.
        ReDim IcPer(UBound(IcMst))
        For i = 0 To UBound(IcMst)
            With IcMst(i)
                per = .C_GetPer
                If .A_YID = 4 Then per = 0
                IcPer(i).InPer = per
                sKa(g, per)
            End With
        Next

        For i = 0 To UBound(IcPer)
            IcPer(i).InPer = IcPer(i).InPer / g
        Next

        ' Bands are laid end to end: normalized weights 0.25, 0 and 0.75 give bands 0 to 0.25,
        ' none (-1, -1), and 0.25 to 1.
        g = 0
        For i = 0 To UBound(IcPer)
            With IcPer(i)
                .perSt = -1
                .perEd = -1
                If .InPer > 0 Then
                    .perSt = g
                    g = .perSt + .InPer
                    .perEd = g
                End If
            End With
        Next

        ' No save flags are set until a card is awarded.
        InitArray_Bool(sFlg, False)

    End Sub

    ''' <summary>
    ''' The generators run in this order, and each writes at preGItem(GetI) while lowering GetMaxN,
    ''' so ships take the first slots and money fills the rest. GetI is reset afterwards because
    ''' from then on it counts flipped cards.
    ''' </summary>
    Sub GetMaeItem()
        If pr_NShip Then NewShip()
        If pr_NTeitoku Then NewTeitoku()
        For i = LBound(pr_NIc) To UBound(pr_NIc)
            If pr_NIc(i) Then NewIcon()
        Next
        If pr_NYosan Then NewYosan()
        PositionSet()
        GetI = 0
        ' Stage 1 tells the Shown handler to play the deal animation.
        f_49EnFlg = 1
    End Sub

    Sub PositionSet()
        ' The layout centre sits in the area above lMsg, and the radius is 30% of the client
        ' height.
        fCe.x = Me.ClientSize.Width * 0.5
        fCe.y = (Me.ClientSize.Height - lMsg.Height) * 0.5
        fCe.r = Me.ClientSize.Height * 0.3

        ' rID is filled with indices and shuffled, so which card lands in which layout slot
        ' changes each run.
        ReDim rID(UBound(preGItem))
        InitArrayNumber(rID, 0)
        RndSwap(rID, False)

        Dim tmpID As Integer
        For i = 0 To UBound(preGItem)
            tmpID = rID(i)
            With preGItem(tmpID)
                ' With exactly three cards, all go on the ring. Otherwise the first card in rID
                ' goes to the centre and the rest are passed to Get360_nKakkei with UBound as the
                ' vertex count; for example, five cards give one centre card and four ring
                ' positions.
                If UBound(preGItem) = 2 Then
                    Get360_nKakkei(fCe, fCe.r, .vec.Now, 270, i, UBound(preGItem) + 1)
                Else
                    If i = 0 Then .vec.Now = fCe
                    If i > 0 Then Get360_nKakkei(fCe, fCe.r, .vec.Now, 270, i, UBound(preGItem))
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' 艦隊。
    ''' </summary>
    Function NewShip_2(pi As Integer) As Boolean
        ' This fixes prGoukeiBCnt at 2, so every branch below gives per = 0.5 * 2 = 1.
        prGoukeiBCnt = 2

        Dim per As Single
        Select Case pi
            Case 1 : per = 0.5 * prGoukeiBCnt
            Case 4, 5 : per = 0.5 * prGoukeiBCnt
            Case 0, 2, 3 : per = 0.5 * prGoukeiBCnt
        End Select

        With SMst1(0, pi)
            If rTrue(per) Then
                ' The ship card takes the next slot: I_ID 0, A_ID set to the ship index, and C_Num
                ' drawn with both bounds 5.
                With preGItem(GetI)
                    .I_ID = 0
                    .A_ID = pi
                    .C_Num = rRndCI(5, 5)
                    sKa(GetI, 1)
                    sKa(GetMaxN, -1) '獲得数を１減らす
                    ' Returns True only when a card was placed; otherwise the function keeps its
                    ' default False.
                    NewShip_2 = True
                End With
            End If
        End With
    End Function

    Sub NewShip()
        Dim maxID As Integer
        Dim tCnt As Integer
        Dim bSyuCnt As Integer
        Dim tmp(5) As Single
        Dim mTmp As Single = 180 '船存在上限艦隊数
        ' The starting value is one ship kind per seven slots plus one, which is then randomized
        ' and clamped to 0..2. For example, 9 slots give 9 \ 7 + 1 = 2 before the random draw.
        Dim GetNN As Integer = GetMaxN \ 7 + 1

        GetNN = rRndCI(GetNN, 0) '種類をランダムにする。
        rMinMax(GetNN, 0, 2) '種類が０なら登場開始しない。
        If DispNSeigen > 0 Then GetNN = DispNSeigen
        If GetNN = 0 Then Exit Sub

        ' Weight per ship: ships not yet available start at 180, and any ship whose C_Hoyuu(0) is
        ' below C_Hoyuu(1) adds the shortfall.
        For i = 0 To 5
            If SMst1(0, i).B_CanDo = 0 Then
                tmp(i) = mTmp
            End If
            tCnt = SMst1(0, i).C_Hoyuu(0)
            bSyuCnt = SMst1(0, i).C_Hoyuu(1)
            If tCnt < bSyuCnt Then
                sKa(tmp(i), bSyuCnt - tCnt)
            End If
        Next
        ' tmp is not changed between draws, so the same index can come back. A card is offered
        ' only while that ship's first count is below its second.
        For i = 1 To GetNN
            maxID = ret_HairetunonakakaraIDSyutoku(tmp)
            If SMst1(0, maxID).C_Hoyuu(0) < SMst1(0, maxID).C_Hoyuu(1) Then
                NewShip_2(maxID)
            End If
        Next

    End Sub

    Sub NewTeitoku()
        Dim ra As Long
        Dim i As Integer
        Dim no As Integer
        Dim no2 As Integer
        Dim GetNN As Integer

        If GetMaxN = 0 Then Exit Sub

        ' Column 0 holds the admiral index, column 1 the name, and column 2 whether it has already
        ' been drawn (0 means not yet).
        Dim tmp(2, 0) As Object '0に候補のデータ番号、１に提督の名前、2にその当選の有無(0ならまだ１度も出ていない)
        ' The number of draw attempts grows with free slots: 2 plus a random part plus GetMaxN.
        ' GetNN, the number of admirals wanted, is 1 plus a random part unless DispNSeigen
        ' overrides it.
        no2 = 2 + rRnd(3, 0) + GetMaxN
        GetNN = 1 + rRnd(1, 0)

        If DispNSeigen > 0 Then GetNN = DispNSeigen

        '抽選候補をとりだす。
        no = 0
        For i = 0 To UBound(AMst)
            With AMst(i)
                ' Candidates are admirals not yet available, with a positive C_GetPer and C_GetCnt
                ' \ 10 no higher than prGoukeiBCnt. For example, C_GetCnt 25 gives 2, which passes
                ' when prGoukeiBCnt is 2.
                If .B_CanDo = 0 And .C_GetCnt \ 10 <= prGoukeiBCnt And .C_GetPer > 0 Then
                    ReDim Preserve tmp(2, no)
                    tmp(0, no) = i
                    tmp(1, no) = .A_Name(1)
                    tmp(2, no) = 0
                    no += 1
                End If
            End With
        Next
        If no = 0 Then Exit Sub

        For i = 0 To no2
            ' Each attempt picks a random candidate and keeps it only if its C_GetPer roll
            ' succeeds and it was not placed before, so one admiral never fills two cards.
            no = rRndCI(UBound(tmp, 2), 0) '抽選番号をつくる
            ra = tmp(0, no)
            If rTrue(AMst(ra).C_GetPer) And AMst(ra).B_CanDo = 0 Then
                If tmp(2, no) = 0 Then
                    tmp(2, no) = 1
                    With preGItem(GetI)
                        .I_ID = 1
                        .A_ID = ra
                        GetNN = GetNN - 1 '残り所有可能数が減る。
                        sKa(GetI, 1)
                        sKa(GetMaxN, -1) '獲得数を１減らす
                    End With
                End If
            End If
            If AMst(ra).C_GetPer = 0 Then
                i += 1
            End If
            ' Stops early once enough admirals are placed or no slots remain.
            If GetNN = 0 Then Exit Sub
            If GetMaxN = 0 Then Exit Sub
        Next i
    End Sub

    ''' <summary>
    ''' イコン。
    ''' </summary>
    Private Sub NewIcon()
        Dim tm As Single
        Dim tmp(,) As Object
        Dim no As Integer
        Dim no2 As Integer
        Dim mGetS As Single
        Dim sumPer As Single
        Dim uN As Long
        Dim idn As Integer
        Dim GetNN As Integer
        Dim lv As Integer

        If GetMaxN = 0 Then Exit Sub
        ReDim tmp(2, 0)
        ' Half the free slots plus two random adjustments. The Double result is rounded to an
        ' Integer on assignment, with halves going to even, so 5 slots contribute 2.5 before
        ' rounding.
        GetNN = GetMaxN * 0.5 + plumiRndCI(1) + rRndCI(1, 0)
        If DispNSeigen > 0 Then GetNN = DispNSeigen
        '枠からイコン枠を取り出し。
        no = 0
        ' Candidates are icon master rows whose category is enabled in pr_NIc; column 2 of tmp
        ' marks rows already awarded.
        For i = 0 To UBound(IcMst)
            With IcMst(i)
                If pr_NIc(.A_YID) Then
                    ReDim Preserve tmp(2, no)
                    tmp(0, no) = i 'No.
                    tmp(1, no) = .A_Name
                    tmp(2, no) = 0 '１で獲得
                    sKa(no, 1)
                End If
            End With
        Next

        uN = UBound(tmp, 2)
        ' IcPer is rebuilt over the candidate list only, replacing SomeSet's table, so GetIcMi now
        ' returns a candidate position rather than an IcMst index.
        ReDim IcPer(uN)

        For i = 0 To UBound(IcPer)
            idn = tmp(0, i)
            tm = IcMst(idn).C_GetPer
            IcPer(i).InPer = tm
            sKa(mGetS, tm)
        Next
        For i = 0 To UBound(IcPer)
            IcPer(i).InPer = IcPer(i).InPer / mGetS
        Next

        sumPer = 0
        For i = 0 To UBound(IcPer)
            With IcPer(i)
                .perSt = -1
                .perEd = -1
                If .InPer > 0 Then
                    .perSt = sumPer
                    sumPer = .perSt + .InPer
                    .perEd = sumPer
                End If
            End With
        Next

        ' Forcing the last band to end at 1 covers rounding in the running sum, so a draw near 1
        ' still finds a band.
        IcPer(uN).perEd = 1

        Do
            '-->獲得を確定する。
            no = GetIcMi()
            idn = tmp(0, no)

            With IcMst(idn)
                ' A candidate drawn a second time is ignored, so each icon appears at most once
                ' and the loop keeps drawing until a count limit is reached.
                If tmp(2, no) = 0 Then
                    sKa(tmpIC(idn), 1)
                    sKa(tmpN, 1)
                    tmp(2, no) = 1 'コード「1」で獲得済みとする
                    With preGItem(GetI)
                        ' Copied as ReadIcDat does: assigned, the icon would share the master's arrays.
                        .Icon.B_IM.Initialize()
                        .Icon.B_IM.Initialize_B(UBound(IcMst(idn).B_Dou))
                        Copy_IcMst(.Icon.B_IM, IcMst(idn))
                        .Icon.B_GT = IcGrow(7)
                        ' The card type follows the icon category: 1 maps to 2, 2 to 3, 3 and 4 to
                        ' 4, and 5 to 5.
                        Select Case .Icon.B_IM.A_YID
                            Case 1 : no2 = 2
                            Case 2 : no2 = 3
                            Case 3, 4 : no2 = 4
                            Case 5 : no2 = 5
                        End Select
                        .I_ID = no2
                        .Icon.A_UniID = "0"
                        .Icon.C_Atb = rRndCI(UBound(AtbMst), 0)
                        .Icon.C_Fit = rRndCI(4, 1)
                        ' Default levels: C_Lv(0) is drawn with bounds 5 and 0, and C_Lv(1) is
                        ' that plus up to 10; the result is later clamped to 0..9.
                        .Icon.C_Lv(0) = rRndCI(5, 0)
                        .Icon.C_Lv(1) = .Icon.C_Lv(0) + rRndCI(10, 0)


                        ' Categories 3 and 4 carry no level, and category 5 sets its levels by
                        ' A_SyuID.
                        Select Case .Icon.B_IM.A_YID
                            Case 3, 4
                                .Icon.C_Lv(0) = 0
                                .Icon.C_Lv(1) = 0
                            Case 5
                                .Icon.C_Lv(0) = 0
                                .Icon.C_Lv(1) = 0
                                Select Case CInt(.Icon.B_IM.A_SyuID)
                                    Case 1
                                        .Icon.C_Lv(0) = rRndCI(2, 1)
                                    Case 3
                                        ' C_Lv(0) ends as 1, or as -1 when the draw gives 0.
                                        .Icon.C_Lv(0) = rRndCI(1, 0)
                                        If .Icon.C_Lv(0) <= 0 Then sKa(.Icon.C_Lv(0), -1)
                                    Case 5
                                        .Icon.C_Lv(0) = rRndCI(9, 0)
                                    Case 8
                                        .Icon.C_Atb = rRndCI(UBound(AtbMst), 0) '属性適性をランダムにする
                                    Case 10
                                        .Icon.C_Fit = rRndCI(4, 1) '弾丸適性をランダムにする
                                    Case 15
                                        .Icon.C_Lv(0) = 1
                                    Case 17
                                        ' C_Lv(0) is 1 to 3, and C_Lv(1) is twice that plus up to
                                        ' C_Lv(0), kept within 3..9. For example, C_Lv(0) 3 gives
                                        ' 6 to 9.
                                        .Icon.C_Lv(0) = rRndCI(3, 1)
                                        .Icon.C_Lv(1) = 2 * .Icon.C_Lv(0) + rRndCI(.Icon.C_Lv(0), 0)
                                        rMinMax(.Icon.C_Lv(1), 3, 9)
                                    Case 18
                                        ' C_Lv(0) 1 gives C_Lv(1) 2 or 3.
                                        .Icon.C_Lv(0) = 1
                                        .Icon.C_Lv(1) = 2 * .Icon.C_Lv(0) + rRndCI(.Icon.C_Lv(0), 0)
                                    Case 19
                                        .Icon.C_Lv(0) = rRndCI(3, 1)
                                        .Icon.C_Lv(1) = 2 * .Icon.C_Lv(0) + rRndCI(.Icon.C_Lv(0), 0)
                                        rMinMax(.Icon.C_Lv(1), 3, 9)
                                    Case 20
                                        .Icon.C_Lv(0) = 1
                                        .Icon.C_Lv(1) = 2 * .Icon.C_Lv(0) + rRndCI(.Icon.C_Lv(0), 0)
                                    Case 21
                                        .Icon.C_Lv(0) = rRndCI(3, 1)
                                        .Icon.C_Lv(1) = 2 * .Icon.C_Lv(0) + rRndCI(.Icon.C_Lv(0), 0)
                                        rMinMax(.Icon.C_Lv(1), 3, 9)
                                    Case Else
                                        .Icon.C_Lv(0) = 0
                                        .Icon.C_Lv(1) = 0
                                End Select
                        End Select
                        rMinMax(.Icon.C_Lv(1), 0, 9)
                        .Icon.D_Baikyaku = False
                        .Icon.D_InExp = 0
                        .Icon.GTby = rRnd_AB(0.7, 1.5, 2)
                        ' A value of -1 tells ImageSakusei to skip the equipment mark.
                        If .Icon.B_IM.B_Eq <= 0 Then .Icon.C_Fit = -1 '装備の不要なカテゴリなら-1にしておく。

                        ' Column 1 of each stat is column 0 times (C_Lv(0) + 1). For example,
                        ' C_pAtt(0) 3 at level 2 gives 9, and level -1 gives 0.
                        lv = .Icon.C_Lv(0) + 1
                        .Icon.B_IM.C_pCom(1) = .Icon.B_IM.C_pCom(0) * lv
                        .Icon.B_IM.C_pMan(1) = .Icon.B_IM.C_pMan(0) * lv
                        .Icon.B_IM.C_pInt(1) = .Icon.B_IM.C_pInt(0) * lv
                        .Icon.B_IM.C_pMob(1) = .Icon.B_IM.C_pMob(0) * lv
                        .Icon.B_IM.C_pAtt(1) = .Icon.B_IM.C_pAtt(0) * lv
                        .Icon.B_IM.C_pDef(1) = .Icon.B_IM.C_pDef(0) * lv


                        GetNN = GetNN - 1 '残り所有可能数
                        sKa(GetI, 1)
                        sKa(GetMaxN, -1) '獲得数を１減らす
                    End With
                End If
            End With
            If GetNN = 0 Then Exit Do '持てる数による制限。
            If GetMaxN = 0 Then Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' 獲得ID,
    ''' </summary>
    Function GetIcMi() As Integer
        ' The first band containing the draw wins, so a value on a shared edge goes to the lower
        ' index. Bands marked -1 never match a non-negative value, and if nothing matches the
        ' result stays 0.
        Dim per As Single = rRnd(1, 0)
        For i = 0 To UBound(IcPer)
            If IcPer(i).perSt <= per And per <= IcPer(i).perEd Then
                GetIcMi = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' 余剰金
    ''' </summary>
    Sub NewYosan()
        Dim ra As Long
        Dim i As Integer
        If GetMaxN = 0 Then Exit Sub
        ' Every slot from GetI to the end becomes money worth 50 plus a random part with upper
        ' bound 150, in units that f49_GetItemUpdate multiplies by 100 million. The slot written
        ' is preGItem(GetI), which advances each pass, and GetMaxN is not lowered here.
        For i = GetI To UBound(preGItem)
            ra = 50 + rRndCI(150, 0)
            With preGItem(GetI)
                .I_ID = 6 '余算
                .C_Num = ra
                sKa(GetI, 1)
            End With
        Next
    End Sub


    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        Me.Hide()
    End Sub

    Private Sub f_49Kakutoku2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Stage 0 means no setup has run yet, so the form builds its cards on first display.
        If f_49EnFlg = 0 Then StartSettei(p49_GetN, p49_DispN, p49_GetFlg, p49_Get124, p49_Get3_12345, p49_Get3Etc)

        ' A p49_GetFlg of 0 runs the interactive flip. Any other value awards every card at once,
        ' saves, and shows all faces.
        If p49_GetFlg = 0 Then
            If f_49EnFlg = 1 Then
                DispPreItem()
            End If
        Else
            f_49EnFlg = 4
            For i = 0 To UBound(preGItem)
                ' GetID is rebuilt to list every card index in order, so chkGetID reports each
                ' card as taken.
                ReDim Preserve GetID(i)
                GetID(i) = i
                f49_GetItemUpdate(i)
            Next
            If sFlg(0) Then Save_SDat()
            If sFlg(1) Then Save_ADat()
            If sFlg(2) Then Save_IcDat()
            If sFlg(3) Then SaveCoTxt()
        End If
        If f_49EnFlg = 4 Then SaisyuDisp()
    End Sub

    Public Sub SaisyuDisp()
        ' Leaving the first argument empty keeps pBy at 0, so each card is drawn at its own
        ' position; flag 1 draws every face.
        DispImage(, 1)
        Disp_TextKeihin()
    End Sub

    Public Sub DispPreItem()
        se_Qui("402", 1)
        Dim mi As Single = 10
        Dim m2 As Single = 0
        ' Eleven frames step pBy from 1 down to 0 with every face drawn; the last frame, at 0,
        ' places each card at its own position. Stage 2 then waits for the shuffle click.
        For i = m2 To mi
            DispImage(1 - i / mi, 1)
            Wait(0.02)
        Next
        Disp_TextKeihin()
        Wait(0.6)
        f_49EnFlg = 2
    End Sub

    ''' <summary>
    ''' めくる
    ''' </summary>
    Public Sub DispPreItem_02_shuffle()
        If ClFlg Then Exit Sub
        ClFlg = True
        Dim ra As Integer '座標をずらしたりする
        f_49EnFlg = 3
        ' Flag 2 matches neither face case in DispImage, so all cards show their backs.
        DispImage(0, 2)
        RndSwap_PosNomi(preGItem)
        Dim MaxP As Single = 3
        Dim rn As Integer = rRndCI(2, 1)
        Dim mid As Single = MaxP * 0.5
        ' rn is 1 or 2, giving 2 or 4 passes. ra runs down on even passes and up on odd ones, and
        ' positions are reshuffled after each even pass.
        For r = 0 To rn * 2 - 1
            se_Sya()
            For i = 0 To MaxP
                If r Mod 2 = 0 Then ra = MaxP - i Else ra = i
                DispImage(1 - ra / MaxP, 1)
                ' With MaxP 3, frames 0 and 1 show faces, while frames 2 and 3 replace that image
                ' with backs, because each DispImage call sets iBG.Image anew.
                If i >= mid Then
                    DispImage(1 - ra / MaxP, 2)
                End If
                Wait(0.001)
            Next
            If r Mod 2 = 0 Then RndSwap_PosNomi(preGItem)
        Next
        ClFlg = False
    End Sub

    ''' <summary>
    ''' Only the vec.Now positions are exchanged, so each card keeps its item and image but appears
    ''' somewhere else. d and u also bound the index of the random swap partner.
    ''' </summary>
    Private Sub RndSwap_PosNomi(ByRef pGItem() As GetItemData)
        Dim u As Integer = UBound(pGItem)
        Dim d As Integer = LBound(pGItem)

        For i = d To u
            SwapAB(pGItem(i).vec.Now, pGItem(rRndCI(u, d)).vec.Now)
        Next
    End Sub

    Private Sub DispPreItem_03()
        ' With nothing under the pointer, there is nothing to flip.
        If clNML = -1 Then Exit Sub
        Dim mi As Integer = 2
        Dim mv As Single = 6
        Dim moto As Integer = 0
        Dim m_max As Integer = 0
        Dim m_min As Integer = 0
        Dim m As Integer = 0
        Dim tDo As Integer = 0
        ' Normally the loop runs once, for the clicked card. An all-flip card widens it to every
        ' card, starting at the clicked index and wrapping with Mod; for example, with 6 cards a
        ' click on 4 goes 4, 5, 0, 1, 2, 3.
        If chkAllID(clNML) Then
            tDo = 1
            m_min = 0 'ぜんぶめくる
            m_max = UBound(preGItem)
            mi = 0
            mv = 3
            moto = 0
        End If

        For i = m_min To m_max
            m = (clNML + i) Mod preGItem.Length
            ' Cards already flipped are skipped. The board is drawn without card m, so the spin
            ' animation in iSpin can show that card turning over.
            If chkGetID(m) = False Then 'すでにめくったカードでない場合
                DispImage(, 0, m)
                ' GetID grows to exactly GetI + 1 entries, which drops the -1 padding set in
                ' SomeSet.
                ReDim Preserve GetID(GetI)
                GetID(GetI) = m
                With preGItem(m)
                    If tDo = 0 Then se_Qui("403", 1)
                    If tDo = 1 Then se_Qui("903", 1)
                    GazoKuruKuru(iSpin, GcUra, .img, .vec.Now, mi, mv, moto)
                End With  '-> カードをひっくり返す
                Wait(0.05)
                ' Applies the item right after its flip and then counts it, so an all-flip card
                ' can push GetI past p49_GetN.
                f49_GetItemUpdate(GetI)
                sKa(GetI, 1)
            End If
        Next
        ' Parks the spin control past the right edge of the form.
        iSpin.Left = Me.Width

        ' Once the allowed flips are used up, stage 4 saves every data set that changed and shows
        ' all faces.
        If GetI >= p49_GetN Then
            f_49EnFlg = 4
            If sFlg(0) Then Save_SDat()
            If sFlg(1) Then Save_ADat()
            If sFlg(2) Then Save_IcDat()
            If sFlg(3) Then SaveCoTxt()
            DispImage(, 1)
        Else
            DispImage(, 0)
        End If
        Disp_TextKeihin()
    End Sub

    ''' <summary>
    ''' pGetI indexes GetID, which then gives the card in preGItem.
    ''' </summary>
    Sub f49_GetItemUpdate(pGetI As Integer)
        With preGItem(GetID(pGetI))
            Select Case .I_ID
                Case 0
                    ' A ship makes both SMst1 rows available and adds C_Num to the holding, kept
                    ' between C_Num and 180.
                    SMst1(0, .A_ID).B_CanDo = 1
                    SMst1(1, .A_ID).B_CanDo = 1
                    sKa(SMst1(0, .A_ID).C_Hoyuu(0), .C_Num)
                    rMinMax(SMst1(0, .A_ID).C_Hoyuu(0), .C_Num, 180)
                    sFlg(0) = True
                Case 1
                    AMst(.A_ID).B_CanDo = 1
                    sFlg(1) = True
                Case 2, 3, 4, 5 'イコン
                    .Icon.A_UniID = GetIconNewUID() '時間から割り出したUIDをもたせる
                    Dim en As Long = UBound(IcDat)
                    ' If the last IcDat slot has an empty A_UniID it is reused; otherwise the
                    ' array grows by one.
                    If IcDat(en).A_UniID <> "" Then sKa(en, 1)
                    ReDim Preserve IcDat(en)
                    IcDat(en) = .Icon
                    ' Rebuilt after each append so that UID lookups see the new icon.
                    CreateIcDUIArr() 'ID配列をつくる。
                    sFlg(2) = True 'イコンは個別保存
                Case 6 '余算
                    ' C_Num counts in units of 100 million, so 120 adds 12,000,000,000.
                    sKa(GC.A_Yosan, .C_Num * 100000000.0)
                    sFlg(3) = True
            End Select
        End With
    End Sub

    Public Function GetIconNewUID() As String
        ' Allows up to 1000 collisions before the process ends.
        Dim n As Integer = 999

        Dim ra As Long
        Dim dat As Date = Date.Now
        Dim tim As Long = GetKeikaByou(dat)
        Do
            ' Built from a two-digit year, the day of the year and the seconds since midnight
            ' (RetStr0 with 3 and 5), then IcUIDNewN. For example, day 45 at 3725 seconds with
            ' counter 3 ends in "045037253".
            GetIconNewUID = Format(dat, "yy") & RetStr0(dat.DayOfYear, 3) & RetStr0(tim, 5) & IcUIDNewN
            ra = rIcUIDtoIci(GetIconNewUID)

            If n < 0 Then
                MsgBox("UniID Error!")
                End
            End If
            ' A result above -1 from rIcUIDtoIci means the UID is taken; the seconds part is then
            ' replaced by 9 followed by a random number, and the UID is rebuilt.
            If ra > -1 Then
                tim = "9" & rRndCI(9999, 0)
                sKa(n, -1)
                Continue Do
            End If
            Exit Do
        Loop

        ' The counter advances once per issued UID, through sPlMod with 1 and 10.
        sPlMod(IcUIDNewN, 1, 10)
    End Function

    Public Function GetKeikaByou(pDate As Date) As Long
        ' Ranges from 0 to 86399, which fits the five digits used in GetIconNewUID; for example,
        ' 1:02:05 gives 3725.
        GetKeikaByou = pDate.Hour * 60 * 60 + pDate.Minute * 60 + pDate.Second
    End Function

    Function GetItemGazo(pi As Integer) As Image
        ' The base picture is the ship card, the admiral face, or the empty card for every other
        ' kind.
        With preGItem(pi)
            Select Case .I_ID
                Case 0
                    GetItemGazo = GSCard(.A_ID)
                Case 1
                    GetItemGazo = GFace(.A_ID)
                Case Else '空データ
                    GetItemGazo = GcKara
            End Select
        End With
    End Function

    ''' <summary>
    ''' 獲得した品の絵を返す。
    ''' </summary>
    Sub GetItemGazo_2(pi As Integer, ByRef rImg As Image, ByRef rBy As Single, ByRef rAng As Single)
        ' Overlay for icons and money: icons use their category's image, card type 4 uses G3000,
        ' and money is scaled to the card width. rAng is always 0.
        Dim Tmpgazo As Image = GMoney
        rBy = 1
        rAng = 0

        With preGItem(pi)
            Select Case .I_ID
                Case 2, 3, 5 'イコン
                    Tmpgazo = GIcon(.Icon.B_IM.A_YID).img(.Icon.B_IM.A_SyuID)
                    rBy = 1
                Case 4
                    rBy = 1
                    Tmpgazo = G3000
                Case 6 '余算
                    rBy = GcUra.Width / GMoney.Width
            End Select
        End With
        rImg = Tmpgazo
    End Sub

    ''' <summary>
    ''' 獲得した品の絵を返す。
    ''' </summary>
    Sub GetItemGazo_3(pi As Integer, ByRef rImg As Image, ByRef rBy As Single)
        Dim Tmpgazo As Image = GMoney
        With preGItem(pi)
            Select Case .I_ID
                Case 2, 3, 4, 5 'イコン
                Case 6 '余算
                Case Else

            End Select
        End With
        rImg = Tmpgazo
        rBy = 1
    End Sub

    Sub ImageSakusei()
        Dim pi0, pWH, p2, pLv As vXyz
        Dim ang As Single
        DoubleBuffered = True
        ' pi0 is the card centre, used as the anchor for centred drawing.
        pi0.x = GcUra.Width * 0.5
        pi0.y = GcUra.Height * 0.5

        '属性と、ランク、イコンのレベル、装備画像サイズ。
        pr_AtbP.x = G_Atb(0).Width * 0.7 + 1
        pr_AtbP.y = G_Atb(0).Height * 0.7 + 1
        p = New Pen(Color.White, 2)

        Dim ra As Single
        Dim Tmpgazo As Image
        Dim tmp As Boolean
        Dim bmp As Bitmap

        'lvのずれ
        Dim p_nljure As vXyz
        p_nljure.x = LvG(0).Width * 0.4


        For i = 0 To UBound(preGItem)
            ' Each card gets its own card-size bitmap, kept in preGItem(i).img for DispImage and
            ' the flip animation.
            bmp = New Bitmap(GcUra.Width, GcUra.Height)
            g = Graphics.FromImage(bmp)
            With preGItem(i)
                ' Ships draw their picture directly; other kinds first lay the empty card as a
                ' background.
                If .I_ID <> 0 Then '背景無し画像
                    GDraw_Custam_Pos(g, pi0, GcKara, 1, False)
                End If
                Tmpgazo = GetItemGazo(i)
                ' Scales the base picture to the card width.
                ra = GcUra.Width / Tmpgazo.Width
                tmp = False
                If .I_ID = 1 Then tmp = True '提督なら左右反転。
                GDraw_Custam_Pos(g, pi0, Tmpgazo, ra, tmp)
                Select Case .I_ID
                    Case 2, 3, 4, 5, 6
                        GetItemGazo_2(i, Tmpgazo, ra, ang) 'イコンはイコンの絵

                        If .I_ID = 4 Then
                            GDraw_Custam_Pos(g, pi0, Tmpgazo, ra, False)

                        Else
                            GDraw_Custam_Pos(g, pi0, Tmpgazo, ra, False)
                        End If
                End Select

                Select Case .I_ID
                    Case 1 '提督なら属性とランクを写す。
                        ' Admirals get an attribute mark, chosen by C_Atb \ 7 (15 gives 2), and a
                        ' rank badge in the bottom-left corner, sized at the same scale it is
                        ' drawn at.
                        Tmpgazo = G_Atb(AMst(.A_ID).C_Atb \ 7)
                        GDraw_Custam_Pos(g, pr_AtbP, Tmpgazo, 1, False)
                        Tmpgazo = GGrade(AMst(.A_ID).A_Side, AMst(.A_ID).B_RankID(1))
                        GetImgtoWH(pWH, Tmpgazo, m_frm0.gPos.by * ra)
                        pr_RankP.x = pWH.x * 0.5 + 2
                        pr_RankP.y = GcUra.Height - pWH.y * 0.5 - 2
                        GDraw_Custam_Pos(g, pr_RankP, Tmpgazo, m_frm0.gPos.by * ra, False)
                    Case 2, 3, 5
                        'アイコン装備記入
                        xy1_2toAngleNomi_Pos(pi0, dPos, ang)

                        AtbP.ang = ang - 10
                        AtbP.bey = 30
                        LvP.ang = 125
                        LvP.bey = 28
                        EqP.ang = 270
                        EqP.bey = 15


                        ' The attribute mark shows for every icon category except 5, where only
                        ' A_SyuID 8 and 9 show it; the same pattern with 10 and 11 controls the
                        ' equipment mark below.
                        tmp = True
                        If .Icon.B_IM.A_YID = 5 Then
                            tmp = False
                            Select Case .Icon.B_IM.A_SyuID
                                Case 8, 9
                                    tmp = True
                            End Select
                        End If

                        If tmp Then
                            GDraw_Custam_Pos(g, pr_AtbP, G_Atb(.Icon.C_Atb \ 7), 1, False)
                        End If

                        tmp = True
                        If .Icon.B_IM.A_YID = 5 Then
                            tmp = False
                            Select Case .Icon.B_IM.A_SyuID
                                Case 10, 11
                                    tmp = True
                            End Select
                        End If

                        If tmp Then
                            ' C_Fit 1..4 picks vertex C_Fit - 1 of five around the centre at
                            ' radius 15, starting from angle 270; a value of -1 means no mark.
                            If .Icon.C_Fit > -1 Then
                                Get360_nKakkei(pi0, EqP.bey, p2, EqP.ang, .Icon.C_Fit - 1, 5)
                                GDraw_Custam_Pos(g, p2, EqG, 0.5, False)
                            End If
                        End If

                        tmp = True
                        If .Icon.B_IM.A_YID = 5 Then tmp = False
                        If tmp Then
                            ' The level is split by 5 into diI large marks from LvG(diI) and moI
                            ' small pips; for example, a level of 7 gives one LvG(1) and two pips.
                            tlv = reIctoLv(.Icon.D_InExp, .Icon.B_GT, .Icon.C_Lv(0), .Icon.C_Lv(1))
                            reDivMod(tlv, 5, diI, moI)

                            p2 = fKaPos(pi0, fJoPos(Dxy(LvP.ang), LvP.bey), 1)

                            If diI <> 0 Then GDraw_Custam_Pos(g, p2, LvG(diI), 0.5, False) '大表示

                            pLv.x = p2.x + LvG(0).Width * 0.2
                            pLv.y = p2.y + LvG(0).Height * 0.2
                            For i_ = 1 To moI
                                ' The first pip stays at the base spot when there is no large
                                ' mark, and every later pip moves right by 40% of the pip image's
                                ' width.
                                If diI > 0 Or i_ > 1 Then pLv = fKaPos(pLv, p_nljure, 1)
                                GDraw_Custam_Pos(g, pLv, LvG(0), 0.5, False)
                            Next
                        End If

                    Case 4
                        Com_SimpleDisp2(g, GFlag(.Icon.B_IM.A_YID - 3, .Icon.B_IM.A_SyuID), pi0, 0.27, 270)
                End Select
                ' All-flip cards get the GAll badge near the top.
                If chkAllID(i) Then
                    p2.x = GcUra.Width * 0.3 + 4
                    p2.y = GAll.Height * 0.4 + 4
                    GDraw_Custam_Pos(g, p2, GAll, 1, False)
                End If
            End With
            preGItem(i).img = bmp
        Next

    End Sub

    Function chkAllID(pi As Integer) As Boolean
        ' AllID is erased when there are no all-flip cards, so the count is checked before UBound
        ' reads it.
        If pr_AllCnt = 0 Then Exit Function
        For i = 0 To UBound(AllID)
            If AllID(i) = pi Then
                chkAllID = True
                Exit For
            End If
        Next
    End Function

    Public Sub DispImage(Optional pBy As Single = 0, Optional pFlg As Integer = 0, Optional pNasi As Integer = -1) '全部表示
        DoubleBuffered = True
        ' The whole board is redrawn into a fresh bitmap on every call, which replaces iBG.Image.
        Dim bmp As New Bitmap(iBG.Width, iBG.Height)
        g = Graphics.FromImage(bmp)

        Dim ImgC As Image
        Dim pos As vXyz

        For i = 0 To UBound(preGItem)
            With preGItem(i)
                pos = .vec.Now
                ' A pBy above 0 places each card relative to fCe for the animations; 0 uses the
                ' card's own position.
                If pBy > 0 Then
                    pos = fJoPos(fKaPos(fCe, .vec.Now, -1), pBy)
                    sKaPos(pos, .vec.Now, 1)
                End If
                ImgC = GcUra
                ' Flag 0 shows faces only for flipped cards, 1 shows every face, and any other
                ' value shows only backs.
                Select Case pFlg
                    Case 0 'めくったカードなら表
                        If chkGetID(i) Then
                            ImgC = .img
                        End If
                    Case 1
                        ImgC = .img
                End Select
                ' pNasi leaves out one card, which the flip animation draws itself.
                If pNasi <> i Then

                    GDraw_Custam_Pos(g, pos, ImgC, 1, False)

                End If
                ' Flipped cards also get the GGet check, shifted right by 30% of the card width
                ' and down by half the check's height.
                If chkGetID(i) Then '獲得済みならチェックを表示
                    sKa(pos.x, GcUra.Width * 0.3)
                    sKa(pos.y, GGet.Height * 0.5)
                    GDraw_Custam_Pos(g, pos, GGet, 0.8, False)
                End If
            End With
        Next

        iBG.Image = bmp
    End Sub

    Private Function chkGetID(pi As Integer) As Boolean
        Dim ret As Boolean = False
        For i = 0 To UBound(GetID)
            If GetID(i) = pi Then '完全一致ならtrue
                ret = True
                Exit For
            End If
        Next
        chkGetID = ret
    End Function

    Public Sub Disp_TextKeihin()
        Dim s As String = ""
        Dim s2 As String = ""
        Dim noko As Integer = p49_GetN - GetI
        s = NL(1)
        ' The header text follows the stage: flips left in stage 3, the offer in stages 1 and 2,
        ' and a review title in stage 4.
        If f_49EnFlg = 3 Then
            If noko > 0 Then s = "あと" & noko & "枚のカードをめくれます。" & NL(1)
        ElseIf f_49EnFlg = 1 Or f_49EnFlg = 2 Then
            s = UBound(preGItem) + 1 & "枚のカードから" & noko & "枚をめくって獲得できます。" & NL(1)
        ElseIf f_49EnFlg = 4 Then
            s = "獲得物確認" & NL(1)
        End If
        Dim hi As String = "①"
        ' AscW and ChrW count in Unicode, where the circled digits ① to ⑳ are consecutive.
        Dim n As Integer = AscW(hi)

        ' An I_ID of -1 on the first card means nothing was generated.
        If preGItem(0).I_ID > -1 Then
            For i = 0 To UBound(preGItem)
                ' Items are listed four per line; flipped items are wrapped in 【】, and each is
                ' numbered from ①.
                If i Mod 4 = 0 Then stKa(s, NL(1))
                s2 = ""
                If chkGetID(i) Then stKa(s, "【")
                stKa(s, ChrW(n + i) & "")

                With preGItem(i)
                    Select Case .I_ID
                        Case 0 '船
                            stKa(s, "" & SMst1(0, .A_ID).A_Name & "")
                            stKa(s, " " & .C_Num & "戦隊")
                        Case 1 '提督
                            With AMst(.A_ID)
                                s &= "" & retName_AUID(.A_UniID, 3, "") & ""
                            End With

                        Case 2, 3, 4, 5 'イコン
                            s &= "" & .Icon.B_IM.A_Name & "イコン"
                        Case 6 '余算
                            s &= "" & ReConma(.C_Num, "", 0) & "億RM"
                    End Select
                    If chkGetID(i) Then stKa(s, "】")
                    stKa(s, "　　")
                End With
            Next
            If f_49EnFlg = 1 Then stKa(s, NL(1) & "（クリックでカードシャッフル）") '最初のクリックはカードシャッフル。
            lMsg.Text = s
            Wait(0.001)
        Else
            s = "今回はボーナスを獲得できませんでした。"
            lMsg.Text = s
        End If

    End Sub

    ''' <summary>
    ''' Builds a summary sentence for ship, admiral and money cards, then shows the close button.
    ''' </summary>
    Public Sub DispText()
        Dim s As String = ""
        Dim s2 As String = ""
        Dim checked(3) As Boolean
        If UBound(preGItem) > 0 Then
            For i = 1 To UBound(preGItem)
                With preGItem(i)
                    Select Case .I_ID
                        Case 0 '船
                            s &= "" & "　" & SMst1(0, .A_ID).A_Name & "が出撃可能になりました。"
                            checked(0) = True
                        Case 1 '提督
                            With AMst(.A_ID)
                                s &= "" & "　" & RetSide(.A_Side, "軍") & "に" & .A_Name(1) & RMst(.B_RankID(1)).A_Name & "が着任しました。"
                                s &= "" & "　" & RetSide(.A_Side, "軍") & "に" & retName_AUID(.A_UniID, 1, "") & "が着任しました。"
                            End With
                            checked(1) = True
                        Case 2, 3, 4, 5 'イコン
                        Case 6 '余算
                            s &= "" & " " & ReConma(.C_Num, "", 0) & "億RMを獲得しました。"
                    End Select
                    Select Case .I_ID
                        Case 0, 1, 2, 3, 4, 5, 6 'カードが登場するもの。
                            checked(3) = True
                    End Select
                End With
            Next
            lMsg.Text = s
            Wait(0.001)
        Else
            s = "今回はボーナスを獲得できませんでした。"
            lMsg.Text = s
        End If
        buClose.Visible = True
    End Sub

    ''' <summary>
    ''' Stage 0 is the value at which the Shown handler runs StartSettei, so the next display builds
    ''' a new set of cards.
    ''' </summary>
    Private Sub buReset_Click(sender As Object, e As EventArgs) Handles buReset.Click
        Hide()
        f_49EnFlg = 0
        f_49Show()
    End Sub

    Private Sub iBG_Click(sender As Object, e As EventArgs) Handles iBG.Click

    End Sub

    Private Sub iBG_MouseMove(sender As Object, e As MouseEventArgs) Handles iBG.MouseMove
        ' Updates the pointer position, then finds the card under it.
        SetClDr(clPos(1), e)

        Chk_Now_iBG(clPos(1)) '位置のチェック

        Dim tmpv As vXyz
        tmpv.y = CardEn.WH.y * 0.5
        If clNML > -1 Then
            ' Item details show for flipped cards, or for any card while faces are up in stage 2
            ' or 4. The label text is rebuilt only when the card changes or the label was hidden.
            If (chkGetID(clNML) Or f_49EnFlg = 2 Or f_49EnFlg = 4) Then
                If lPName.Visible = False Or motoclNML <> clNML Then
                    Dim s As String = GetIconInfo(clNML)
                    lPName.Text = s
                    lPName.Visible = True
                    SetObjPos(lPName, preGItem(clNML).vec.Now, tmpv)
                    ObjInArea(lPName, Me, 3, 3)
                    motoclNML = clNML
                End If
            Else
                If lPName.Visible = True Then
                    ' A hidden label is also moved past the right edge of the form.
                    lPName.Left = Me.Width
                    lPName.Visible = False
                    motoclNML = clNML
                End If
            End If
        Else
            If lPName.Visible = True Then
                lPName.Left = Me.Width
                lPName.Visible = False
                motoclNML = clNML
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the hover text for each item kind; card types 2 to 4 use GetIconInfo_IcD, and type 5
    ''' uses GetLosName.
    ''' </summary>
    Function GetIconInfo(pI As Integer) As String
        With preGItem(pI)
            Select Case .I_ID
                Case 0 '船
                    stKa(GetIconInfo, SMst1(0, .A_ID).A_Name)
                    stKa(GetIconInfo, " " & .C_Num & "戦隊")
                Case 1 '提督。
                    With AMst(.A_ID)
                        stKa(GetIconInfo, retName_AUID(.A_UniID, 6, ""))
                        sKa(GetIconInfo, "　　【" & AtbMst(.C_Atb).Name & "】")
                        stKa(GetIconInfo, NL(1))
                        stKa(GetIconInfo, retAUID_toAbi(.A_UniID, 0))
                    End With
                Case 2, 3, 4 'イコン
                    GetIconInfo = GetIconInfo_IcD(.Icon, 0)
                Case 5 'イコン
                    GetIconInfo = GetLosName(.Icon, 0)
                Case 6 '余算
                    GetIconInfo = ReConma(.C_Num, "", 0) & "億" & rMoneyTani(GC.PSide, "", 0)
            End Select
        End With
    End Function

    ''' <summary>
    ''' Each card's hit area is the back-image size centred on its position; where areas overlap,
    ''' the later card in the array wins.
    ''' </summary>
    Private Sub Chk_Now_iBG(pDrP As cDrug)
        Dim LNP As PosEn '見るべきイメージが、たとえば左上の場合に必要な変数
        clXY(1).x = pDrP.Pos.x
        clXY(1).y = pDrP.Pos.y
        clNML = -1
        For i = 0 To UBound(preGItem)
            With preGItem(i)
                LNP.LT.x = .vec.Now.x - CardEn.WH.x * 0.5
                LNP.LT.y = .vec.Now.y - CardEn.WH.y * 0.5
                LNP.WH = CardEn.WH
                If PosInPosEn(LNP, pDrP.Pos) Then clNML = i
            End With
        Next
    End Sub

    Private Sub buVis_Click(sender As Object, e As EventArgs) Handles buVis.Click
        txtTes.Visible = Not txtTes.Visible
    End Sub

    Private Sub lMsg_Click(sender As Object, e As EventArgs) Handles lMsg.Click
        ' In stage 4, a click on the message closes the form.
        If f_49EnFlg = 4 Then
            se_Pyui()
            Hide()
        End If
        Dim s As String
        Dim v As Single
        ' Also writes 101 samples from rRnd_AB(0.7, 1.5, 2), the same call that sets icon GTby,
        ' into the debug text box.
        For i = 0 To 100
            v = rRnd_AB(0.7, 1.5, 2)
            stKa(s, v & NL(1))
        Next
        txtTes.Text = s
    End Sub

    Private Sub iBG_MouseUp(sender As Object, e As MouseEventArgs) Handles iBG.MouseUp
        ' Ignores clicks while a flip or shuffle started by an earlier click is still running.
        If pr_mekuriflg Then Exit Sub
        If f_49EnFlg = 4 Then
            se_Pyui()
            Hide()
        End If
        ' Stage 3 is tested before stage 2, so the click that shuffles (and moves the form to
        ' stage 3) does not also flip a card. Flipping needs the left button; shuffling accepts
        ' any button.
        If f_49EnFlg = 3 And e.Button = Windows.Forms.MouseButtons.Left Then
            pr_mekuriflg = True
            DispPreItem_03() '左クリックめくりの処理。
        End If

        If f_49EnFlg = 2 Then
            pr_mekuriflg = True
            DispPreItem_02_shuffle() '左クリックでシャッフルする。
            Disp_TextKeihin()
        End If
        ' Hides the hover label and lets the next click through.
        lPName.Left = Me.Width
        pr_mekuriflg = False
    End Sub

    Private Sub lMsg_MouseUp(sender As Object, e As MouseEventArgs) Handles lMsg.MouseUp

    End Sub

End Class
