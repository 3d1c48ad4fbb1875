' Handles the use of consumable icon records, the assignment of icon records to the six equipment
' slots of the selected record, and drag-scrolling of the TBook list. RereaseLos validates the
' record in prIci by its kind and asks for confirmation through show_fMsg and fMsgP.rOkFlg. It
' then marks the record used, applies the kind-specific effect, and refreshes the displays in a
' fixed order. EqSet012345 runs ResetRereaseBui, ChkDoujiSoubiFuka, ChkHazusuEq and BetuIkonDokasu
' in that order before it writes SelIcUI into slot EqI of page 0. The TBook mouse handlers share
' drflg, drPT, pr_TmFlg and TRowI to turn a vertical drag into row steps, and cmbT's change
' handler then resyncs pr_Ai and SelAUI.
Imports privaza.m_Data
Imports privaza.m_Common
Imports privaza.m_Music
Imports privaza.m_Utility

Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

    '****************************************************************************
    '　　　
    '　　　ドラッグ　関連
    '　　　
    '****************************************************************************
#Region "　　　　ドラッグ　関連"



#End Region


    '****************************************************************************
    '　　　
    '　　　スキルアップ
    '　　　
    '****************************************************************************
#Region "　　　　スキルアップ"

    ''' <summary>
    ''' Sets D_InExp of the target pUpi to the B_GT.p threshold for its current level plus the
    ''' C_Lv(0) of the used record pIci, then passes the old surplus above the threshold to sKa.
    ''' Example: reIcitoLv gives 3, so u = 2; D_InExp 550 and B_GT.p(2) = 500 give iple 50; DLv 2
    ''' and toLv 10 give u = 4, so D_InExp becomes B_GT.p(4) and then goes to sKa with 50.
    ''' </summary>
    Public Sub Siyou_IcLv(ByVal pIci As Long, ByVal pUpi As Long)

        Dim DLv As Integer
        Dim toLv As Integer
        Dim u As Integer
        Dim InExp As Long
        Dim iple As Long

        '--------------------------------------------------
        'Lvの設定
        '--------------------------------------------------

        u = reIcitoLv(pUpi) - 1
        DLv = IcDat(pIci).C_Lv(0)        'Lvの差

        toLv = IcDat(pUpi).C_Lv(1)       '上限Lv

        ' iple is the surplus experience above the threshold of the current level index, so a
        ' partial level is carried over instead of being lost.
        iple = IcDat(pUpi).D_InExp - IcDat(pUpi).B_GT.p(u)
        If iple < 0 Then iple = 0                            '　マイナス（消失分)は　０とする
        u = u + DLv
        ' rMinMax limits u to 0..toLv before it indexes B_GT.p, so a large DLv stops at the
        ' ceiling of pUpi, the icon the book is used on.
        rMinMax(u, 0, toLv)                                  'Minより小さいか？、Maxより大きいか
        ' This overwrites the current experience, so the surplus saved in iple must be read before
        ' this line.
        IcDat(pUpi).D_InExp = IcDat(pUpi).B_GT.p(u)

    sKa(IcDat(pUpi).D_InExp, iple)


    End Sub

#End Region

    '****************************************************************************
    '　　　
    '　　　Descript :　取引　関連
    '　　　
    '****************************************************************************
#Region "　　　　取引"

    ''' <summary>
    ''' Works in two passes over B_IM.A_SyuID. The first pass builds the confirmation text in w1 or
    ''' stops on a refusal, and the second applies the effect. The target comes from pr_UpI, or from
    ''' pr_Ai for Rank and for part of Eq.
    ''' </summary>
    Public Sub RereaseLos()

        Dim pAi As Long = prIci
        Dim pUpi As Long = pr_UpI

        Dim ddd As iConData
        Dim w1 As String = ""

        ' prIci is -1 when nothing is picked. LosBook_MouseDown resets it to -1 before it tries to
        ' pick a record.
        If pAi = -1 Then Exit Sub
        ddd = IcDat(pAi)
        If ddd.D_Baikyaku Or ddd.D_SiyouZumi Then Exit Sub          '　設定済み　or  売却済みは使用不可

        Dim w2 As String
        Dim w3 As String
        Dim yosan As Long

        se_Qui("402")
        SetSelIc(Me.iSIc)

        ' Each Chk function returns a non-empty reason when the use is refused. That reason is
        ' shown and the method stops before anything is marked used.
        Select Case CInt(ddd.B_IM.A_SyuID)

            Case iSAi.Lv　                      'Lv
                If pUpi = -1 Then Exit Sub
                stKa(w1, ChkIcLvtukaeruka(pAi, pUpi))
                If w1 <> "" Then show_fMsg(w1) : Exit Sub
                stKa(w1, GetStr_LosIcLvUse(pAi, pUpi))

            Case iSAi.Rank                        'Rank

                stKa(w1, ChkIcRanktukaeruka(pAi, pr_Ai))
                If w1 <> "" Then show_fMsg(w1) : Exit Sub
                stKa(w1, GetStr_RankUse(pAi, pr_Ai))

            Case iSAi.Yosan
                ' yosan is computed once here and reused at 167, so the amount granted is the same
                ' amount shown in the message.
                yosan = retBaikyakuGaku(pAi) * 10000

                w3 = GetYosan(yosan, "万", rMoneyTani(SelSide))
                stKa(w1, "軍費" & "を" & w3 & " 獲得します。" & NL)
                stKa(w1, "よろしいですか？" & NL)

            Case iSAi.Eq                       'Eq

                ' Eq use goes on only for clNML 3 to 10. Values 4 to 10 also need a target pUpi,
                ' while 3 goes on without one.
                Select Case clNML
                    Case 3, 4, 5, 6, 7, 8, 9, 10
                    Case Else : Exit Sub
                End Select
                If clNML = 10 And pUpi = -1 Then Exit Sub
                If clNML >= 4 And clNML <= 9 And pUpi = -1 Then Exit Sub
                stKa(w1, ChkAtbTukaeruka(pAi, pUpi, pr_Ai))
                If w1 <> "" Then show_fMsg(w1) : Exit Sub
                stKa(w1, GetStr_AtbUse(pAi, pUpi, pr_Ai))

            Case iSAi.Bui                        'Bui

                If pUpi = -1 Then Exit Sub
                stKa(w1, ChkBuiTukaeruka(pAi, pUpi))
                If w1 <> "" Then show_fMsg(w1) : Exit Sub
                stKa(w1, GetStr_BuiUse(pAi, pUpi))

            Case iSAi.MaxRev                        'イコン枠拡張  
                If pUpi = -1 Then Exit Sub
                stKa(w1, ChkIcMaxTukaeruka(pAi, pUpi))
                If w1 <> "" Then show_fMsg(w1) : Exit Sub
                stKa(w1, GetStr_IcMaxUse(pAi, pUpi))


            ' For the five acquisition kinds, the message is the record's name followed by a noun
            ' chosen by kind.
            Case iSAi.Icon_Rev, iSAi.Icon_Run, iSAi.Icon_Kanntei, iSAi.Icon_Usou, iSAi.Icon_Use '獲得
                stKa(w1, "" & GetLosIcName(pAi, 1) & " を使用して")
                Select Case ddd.B_IM.A_SyuID
                    Case iSAi.Icon_Rev : stKa(w1, " 新たにイコン")
                    Case iSAi.Icon_Run : stKa(w1, " 提督")
                    Case iSAi.Icon_Kanntei : stKa(w1, " 艦艇")
                    Case iSAi.Icon_Usou : stKa(w1, " 旗艦イコン")
                    Case iSAi.Icon_Use : stKa(w1, " 消費イコン")
                End Select
                stKa(w1, "を獲得します。" & NL)
                stKa(w1, "よろしいですか？" & NL)

            ' Other kinds leave w1 empty, so no confirmation appears, nothing is marked used, and
            ' no effect runs. The refresh sequence below still runs.
            Case Else
        End Select

        ' rOkFlg 2 means the dialog was declined. D_SiyouZumi is set only on acceptance and before
        ' the effect runs, so the record cannot be used twice.
        If Trim(w1) <> "" Then
            show_fMsg(w1, 1, 1)
            If fMsgP.rOkFlg = 2 Then Exit Sub
            IcDat(pAi).D_SiyouZumi = True
        End If


        ' The effect is applied only after the first pass has passed its checks and the user has
        ' confirmed.
        Select Case CInt(ddd.B_IM.A_SyuID)
            Case iSAi.Lv              'Lv
                se_Qui("401")
                Siyou_IcLv(pAi, pUpi)

            Case iSAi.Rank      'Rank
                se_Qui("903")
                Siyou_Rank(pAi, pr_Ai)

            Case iSAi.Yosan     '軍費
                se_Qui("1000")
                sKa(GC.A_Yosan, yosan)

            Case iSAi.Eq 'Eq
                se_Qui("405")
                Siyou_Atb(pAi, pUpi, pr_Ai)           '   ComExp が 減少する可能はある

            Case iSAi.Bui                       'Bui
                se_Qui("406")
                Siyou_Bui(pAi, pUpi)

            Case iSAi.MaxRev 'イコン枠拡張  
                se_Qui("401")
                Siyou_IcMax(pAi, pUpi)

            Case iSAi.Icon_Rev, iSAi.Icon_Run, iSAi.Icon_Kanntei, iSAi.Icon_Usou, iSAi.Icon_Use '獲得
                ' The acquisition kinds hand off to KakutokuIconSiyou, which opens the f_49
                ' dialog. The three slide displays are redrawn afterwards.
                KakutokuIconSiyou(pAi)
                Call Set_SlideL()  '     drPL_0由来  bmpdraw
                Call Disp_LosBook() '                 〃
                Call Set_Slide()

        End Select

        ' CreateAiIcArray runs before AMstSaiKeisan and the book redraws, so those read the
        ' rebuilt arrays. SetT_RowI runs last, using pr_Ai to restore the selected row.
        f_10First.AssignSet_3(-1)
        Disp_IcBook()              '   イコン再表示

        CreateAiIcArray()     '   iPStart_A  Count 整理
        AMstSaiKeisan()

        Call Disp_EqBook()          '   Eq情報
        Disp_TBook()          '                更新
        SetT_Lst()           '     ５人　更新

        SetT_RowI(AMst(pr_Ai).A_UniID)      '　選択アイコン　表示から

    End Sub

    ''' <summary>
    ''' Chooses the flag strings c_lv and hikaku by kind and passes them, with the record's level
    ''' difference and cap, to Set49_GetnoAtai before f_49Show. For Icon_Usou, hikaku depends on
    ''' GC.PSide: when it is 0 the string is "00100", and when it is 1 the string is "00010". Kinds
    ''' outside the five keep "000" and "00000".
    ''' </summary>
    Public Sub KakutokuIconSiyou(ByVal pIci As Long)   '　イコン獲得

        '　Msg　表示前に　初期化　　　　cIcMap.bmp など　キャプチャーさせない
        f_49EnFlg = 0

        Dim c_lv As String
        Dim hikaku As String
        Dim tLV, tcLV As Integer

        c_lv = "000"
        hikaku = "00000"

        tLV = IcDat(pIci).C_Lv(0)        'Lvの差
        tcLV = IcDat(pIci).C_Lv(1)       '上限Lv
        DispNSeigen = tcLV                             ''使用できる上限Lv

        Select Case CInt(IcDat(pIci).B_IM.A_SyuID)

            Case iSAi.Icon_Rev
                c_lv = "111"
                hikaku = "11111"
            Case iSAi.Icon_Run      '　提督
                c_lv = "010"
                hikaku = "00000"
            Case iSAi.Icon_Kanntei    '　艦艇
                c_lv = "100"
                hikaku = "00000"
            Case iSAi.Icon_Usou       '　旗艦
                c_lv = "000"
                hikaku = "00" & (1 - GC.PSide) & GC.PSide & "0"
            Case iSAi.Icon_Use        '　食料
                c_lv = "000"
                hikaku = "00001"

        End Select

        Set49_GetnoAtai(tLV, tcLV, 0, c_lv, hikaku)
        f_49Show()

    End Sub

#End Region


    '**************************************************************************************
    '　　　ドロップ設定　関連
    '**************************************************************************************
#Region "　ドロップ設定　関連"

#Region "　Cell　表示(T)&情報(a,b,c)作成"

    ''' <summary>
    ''' Sets pemp(i) to True for each empty IcUID among slots 0 to 5 of page pPage. It never writes
    ''' False, so the caller must pass a fresh array of at least six elements. An unknown pAUI
    ''' leaves the array untouched.
    ''' </summary>
    Public Sub SearchEmp(ByVal pAUI As String, ByVal pPage As Integer, ByVal pemp() As Boolean)   '   空のアイコンCell　を調査


        Dim pAi As Long
        Dim i As Integer

        pAi = rAUIDtoAi(pAUI)
        If pAi = -1 Then Exit Sub

        With AMst(pAi)

            For i = 0 To 5

                If .iconD(pPage).IcUID(i) = "" Then pemp(i) = True

            Next


        End With



    End Sub

#End Region


#Region "　"

    ''' <summary>
    ''' The order matters. ResetRereaseBui may move EqI or abort, and ChkDoujiSoubiFuka may abort or
    ''' empty conflicting slots. Both run before anything is removed or written.
    ''' </summary>
    Public Sub EqSet012345()


        If ResetRereaseBui(SelIcUI, EqI, clNML) Then Exit Sub

        '           'Bui装備の設定 マウスUp時

        If ChkDoujiSoubiFuka(SelAUI, SelIcUI, EqI) Then Exit Sub

        ' Takes SelIcUI out of whatever slot it already occupies, so one record never sits in two
        ' slots.
        ChkHazusuEq(SelIcUI)                                   'また、交換なら　Eq 脱ぐ　　　

        ' Empties the target slot before the new UID is written into it.
        BetuIkonDokasu(SelAUI, EqI)

        Dim pAi As Long
        pAi = rAUIDtoAi(SelAUI)                                 '   

        If pAi > -1 Then AMst(pAi).iconD(0).IcUID(EqI) = SelIcUI

        se_Qui("501")

        Disp_EqBook()

    End Sub

#End Region


#Region "　同時装備複数不可　関連"
    ''' <summary>
    ''' Returns True to abort. For each B_Dou entry of the new record, it checks every slot except
    ''' pEqI. A record of the same rIcitoYSyu type is removed at once without asking. A record
    ''' sharing a B_Dou value is collected by slot index, listed in one message, and removed only if
    ''' the user accepts.
    ''' </summary>
    Public Function ChkDoujiSoubiFuka(ByVal pAUI As String, ByVal pIcUI As String, ByRef pEqI As Integer) As Boolean

        ' ChkDoujiSoubiOk  がTrue 場合　使用前に調査   ----------
        '   　アドミラルの　アイコン２枠目にいるアイコンと相性が悪い場合　Chk
        '     
        Dim pAi As Long
        Dim pIci As Long
        Dim Ok As Boolean = False
        Dim tIci As Long
        Dim tLkg1, tLkg2 As String
        Dim i, iMax As Integer
        Dim iDou, jDou As Integer
        Dim tAry() As Integer
        Dim tBui As String
        Dim Bui As String
        Dim k As Integer
        Dim typeStr As String
        Dim ss, w8 As String
        Dim tFsIci(5) As Long    ' 複数ある可能性

        pAi = rAUIDtoAi(pAUI)
        pIci = rIcUIDtoIci(pIcUI)
        ' -1 marks a slot with no conflict. A slot found again for another B_Dou entry is simply
        ' overwritten with the same index.
        InitArray_Lng(tFsIci, -1)

tB_Chk:
        iMax = 0

        For iDou = 0 To UBound(IcDat(pIci).B_IM.B_Dou)
            tLkg1 = IcDat(pIci).B_IM.B_Dou(iDou)

            '　新たに　装着しようとしている Bui を調べる


            typeStr = rIcitoYSyu(pIci)                    ' tLkg1部位　
            For i = 0 To 5                     '　装着を止める Bui以外
                If i <> pEqI Then

                    '   装備している５つの Bui yidを捜す
                    If pAi > -1 Then                                   'アドミラル設定されていれば
                        tIci = rIcUIDtoIci(AMst(pAi).iconD(0).IcUID(i))       '   ５つの Bui

                        If tIci > -1 Then                 '   i番目に IconUID 設定ずみ
                            For jDou = 0 To UBound(IcDat(tIci).B_IM.B_Dou)
                                tLkg2 = IcDat(tIci).B_IM.B_Dou(jDou)

                                '   y部位について　調べた設定Bui相性も合わして調べる
                                w8 = rIcitoYSyu(tIci)
                                If typeStr = w8 Then
                                    BetuIkonDokasu(SelAUI, i)      '   あらかじめ　こわしておく
                                ElseIf tLkg1 = tLkg2 Then
                                    tFsIci(i) = tIci
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Next

        ss = ""                ' dUni =  tAry()全体　　再チェック
        iMax = 0

        ' Builds the comma-separated names in ss and the slot indexes in tAry. tAry is dimensioned
        ' only when a conflict exists, and the removal loop at 398 runs only inside that same
        ' condition.
        For k = 0 To UBound(tFsIci)

            If tFsIci(k) > -1 Then
                If ss <> "" Then sKa(ss, ",")
                stKa(ss, retIcStr(tFsIci(k)))
                ReDim Preserve tAry(iMax)
                tAry(iMax) = k
                sKa(iMax, 1)
            End If
        Next

        If ss <> "" Then       '　起こす新しい　装備につけようとしているIconUID

            Dim ss2 As String = ""
            Dim sIcname As String
            sIcname = retIcStr(pIci)

            stKa(ss2, sIcname & " は " & ss & " と" & " 一緒に" & "装着できません。" & NL)
            stKa(ss2, ss & " を外し" & " " & sIcname & " を装着しますか？")
            show_fMsg(ss2, 1, 1)
            ' Declining leaves every conflicting record in place and returns True, so EqSet012345
            ' stops without equipping.
            If fMsgP.rOkFlg = 2 Then
                Ok = True
            Else


                For k = 0 To UBound(tAry)

                    BetuIkonDokasu(SelAUI, tAry(k))        ' iMax,tAry()

                Next
            End If

        End If

        Return Ok

    End Function
#End Region


#Region "　EqSet 01 23 45 時　他装備へもコピー　及び　コマンダー　Bui査定"
    ''' <summary>
    ''' Returns True to abort and False to let equipping go on. When B_Eq is 0 the record is
    ''' Core-only, so an EqI above 0 is moved to 0 after confirmation. When B_Eq is 2 the record is
    ''' non-Core, so an EqI of 0 is moved to the first empty slot. Example: slots 1 and 2 are empty,
    ''' so EqI becomes 1. Other B_Eq values pass unchanged.
    ''' </summary>
    Public Function ResetRereaseBui(ByVal pIcUI As String, ByRef pEqI As Integer, ByVal pIc_clN As Integer) As Boolean

        Dim Ok As Boolean = True
        Dim tOk_Flg As Boolean
        Dim msg As String
        Dim Bui(5) As Boolean
        Dim pIci As Long
        Dim replaceBui As Boolean
        Dim Eqname1 As String
        Dim i As Integer
        Dim tb2 As String
        Dim sEI As Integer      '　候補

        ' Bui(i) is True for each empty slot of page 0, which is what the B_Eq 2 branch searches
        ' from index 1 upward.
        SearchEmp(SelAUI, 0, Bui)                  ''   空きあり　True
        pIci = rIcUIDtoIci(pIcUI)
        ' An unresolvable UID returns True, so the caller stops.
        If pIci = -1 Then Return Ok

        With IcDat(pIci).B_IM          '　１－２－３－４－５－６　Bui
            Select Case .B_Eq

                Case 0  'Bui               '　装備 Bui   、、、Core　だけ

                    If EqI > 0 Then

                        Select Case .A_YID

                            ' Brs and Ship records are named with a fixed label in the message,
                            ' and other kinds use their A_Name.
                            Case iAI.Brs, iAI.Ship
                                tb2 = "旗艦"
                            Case Else
                                tb2 = IcDat(pIci).B_IM.A_Name
                        End Select

                        show_fMsg(tb2 & "イコンはCoreにしか" & "装着できません。" & "装着しますか？", 1, 1)

                        If fMsgP.rOkFlg = 2 Then Return Ok

                        EqI = 0     '　再セット
                    End If

                    replaceBui = False

                Case 1
                    replaceBui = False
                Case 2   '　Core　以外　- Core セット予定による　候補を見つける

                    If EqI = 0 Then
                        sEI = 0
                        For i = 1 To UBound(Bui)
                            If Bui(i) Then sEI = i : Exit For
                        Next
                        If sEI > 0 Then
                            Eqname1 = ""
                            Eqname1 = reBuiName(sEI)       'seiで　どのBuiが　Coreを装着可能

                            show_fMsg("このイコンはCore以外の部位にしか" & "装着できません。空いている" & Eqname1 & "に" & "装着しますか？", 1, 1)

                            If fMsgP.rOkFlg = 2 Then Return Ok
                            EqI = sEI
                        Else
                            show_fMsg("このイコンはCore以外の部位にしか装着できません。")
                            Return Ok

                        End If
                        replaceBui = False
                    End If

            End Select
            ' Reached only when no branch returned early, meaning the placement is allowed.
            Ok = False
        End With

        Return Ok

    End Function
#End Region


#Region "　すでに装備しているBuiをどかす"
    ''' <summary>
    ''' Empties slot pEqI of page 0 and recalculates. It returns True only when the slot held a UID.
    ''' A negative index or an unknown record returns False without any change.
    ''' </summary>
    Public Function BetuIkonDokasu(ByVal pSelAUI As String, ByVal pEqI As Integer) As Boolean

        Dim tOk_Flg As Boolean = False
        Dim pAi As Long
        If pEqI <= -1 Then Exit Function
        pAi = rAUIDtoAi(pSelAUI)

        If pAi = -1 Then Exit Function

        With AMst(pAi)

            If .iconD(0).IcUID(pEqI) <> "" Then

                .iconD(0).IcUID(pEqI) = "" : tOk_Flg = True          '   変化した
                ' The arrays are rebuilt before AMstSaiKeisan, so the recalculation no longer sees
                ' the removed record.
                CreateAiIcArray()
                AMstSaiKeisan(pr_Ai)

            End If

        End With
        Return tOk_Flg                                          '   変化した

    End Function

#End Region


#Region "　同一機種違う場所 コピー元の外し"

    ''' <summary>
    ''' Finds the owner of pIcUI and clears every slot on pages 0 and 1 that holds it, rebuilding
    ''' and redrawing after each removal. A UID with no owner does nothing.
    ''' </summary>
    Public Sub ChkHazusuEq(ByVal pIcUI As String)
        Dim tIci, tAi As Long
        Dim j, w1 As Integer
        Dim i As Integer

        tAi = rIcUIDtoAi(pIcUI)
        If tAi = -1 Then Exit Sub

        With AMst(tAi)

            For j = 0 To 1
                For i = 0 To 5

                    If .iconD(j).IcUID(i) = pIcUI Then

                        .iconD(j).IcUID(i) = ""
                        CreateAiIcArray()
                        AMstSaiKeisan(pr_Ai)
                        Disp_EqBook()

                    End If

                Next
            Next
        End With

    End Sub


#End Region


#End Region


    '**************************************************************************************
    '　　　Setup関連
    '**************************************************************************************
#Region "　Setup関連"


    ''' <summary>
    ''' Sets all five drag flags to the same value. AllClearDr passes 0 to end every drag state at
    ''' once.
    ''' </summary>
    Public Sub AllDrFlgSet(ByVal pflg As Integer)
        drAll.Flg = pflg
        drIc = pflg
        drL = pflg
        drE = pflg
        drT = pflg

    End Sub

    Public Sub SetAlltoDr()

    End Sub
#End Region


    '**************************************************************************************
    '　　　イベント系   マウス　関連のみ
    '**************************************************************************************
#Region "　イベント系"




#End Region


#Region "　イベント系"


    Private Sub lTest2_Click(sender As Object, e As EventArgs) Handles lTest2.Click
        ' CBool of Nothing is False, so when Tag is unset the first click stores True.
        lTest2.Tag = Not CBool(lTest2.Tag)
        SetTateYokoJunbi_2()
    End Sub

    Private Sub buReset_Click(sender As Object, e As EventArgs) Handles buReset.Click
        ' Disposes the form and reopens it for the same SelAUI, rebuilding all of its state from
        ' scratch.
        Me.Dispose()
        f_19Show(SelAUI)

    End Sub


#End Region


#Region "　TBook　イベント系"

    Private Sub TBook_MouseDown(sender As Object, e As MouseEventArgs) Handles TBook.MouseDown
        ' pr_TmFlg is True during the MouseUp settle animation, and input is ignored meanwhile.
        If pr_TmFlg Then Exit Sub
        drflg.Flg = 1
        SetClDr(drPT(0), e)
        Clear_lNmae()
    End Sub

    ''' <summary>
    ''' Hides the name label by moving it past the form's right edge instead of toggling its
    ''' visibility.
    ''' </summary>
    Private Sub Clear_lNmae()
        lName.Left = Me.Width
    End Sub

    ''' <summary>
    ''' While dragging, each time the vertical offset exceeds one row height T_En.WH.y, TRowI steps
    ''' one row against the drag and the origin is reset. A long drag therefore steps repeatedly.
    ''' When not dragging, the hover label shows the selected record's post and name.
    ''' </summary>
    Private Sub TBook_MouseMove(sender As Object, e As MouseEventArgs) Handles TBook.MouseMove

        If pr_TmFlg Then Exit Sub

        SetClDr(drPT(1), e)

        Dim Pa As vXyz
        Pa = fKaPos(drPT(1).Pos, drPT(0).Pos, -1)
        Dim tt As String = ""
        If drflg.Flg = 1 Then                                  '　上に移動するか　
            If Math.Abs(Pa.y) > T_En.WH.y Then
                se_Qui("302")
                sKa(TRowI, 0 - Math.Sign(Pa.y))
                ' The rows wrap. Example: UBound(DispT) 20 and YobunT 2 give a top limit of 14.
                ' Going below -1 lands on 14, and going past 14 lands on -1.
                If TRowI < -1 Then TRowI = UBound(DispT) - YobunT * 3    '一番下は一段前
                If TRowI > UBound(DispT) - YobunT * 3 Then TRowI = -1      '一番上は　上なし


                drPT(0).Pos.y = drPT(1).Pos.y                        '　上に移動する
            End If

            If lIc.Left < Me.Width Then lIc.Left = Me.Width   '　あとで必要なし

            Disp_TBook()
            Disp_EqBook()

        Else

            Dim pAUIrS As String = SelAUI
            Dim pAiR As Long = rAUIDtoAi(pAUIrS)

            '   移動した距離でスクロール            イメージ追加
            If pAiR > -1 Then

                tt = ""

                sKa(tt, m_frm0.retAUIDtoSyokuseki(pAUIrS) & NL)
                sKa(tt, retNameAbiCreNext(pAUIrS))

                lName.Text = tt
                lName.BringToFront()

            End If
            HaichiYosumi(lName, Me.TBook, 3)  '      4列の　TBook最上段に設定する

        End If

    End Sub

    ''' <summary>
    ''' On release, an offset above half a row snaps one more row. drPT(1) is then stepped by pb1
    ''' for 49 frames with a redraw each time, while pr_TmFlg blocks the other handlers.
    ''' </summary>
    Private Sub TBook_MouseUp(sender As Object, e As MouseEventArgs) Handles TBook.MouseUp
        Dim Pa As vXyz = fKaPos(drPT(1).Pos, drPT(0).Pos, -1)
        Dim mv As Single

        If drflg.Flg = 1 Then

            drflg.Flg = 0

            If Math.Abs(Pa.y) > T_En.WH.y * 0.5 Then
                mv = Math.Sign(Pa.y)
                sKa(TRowI, -mv)
                drPT(0).Pos.y += mv * T_En.WH.y

            End If
            If TRowI < -1 Then TRowI = UBound(DispT) - YobunT * 3    '一番下は一段前
            If TRowI > UBound(DispT) - YobunT * 3 Then TRowI = -1      '一番上は　上なし

            se_Qui("402")
            Const sLe As Integer = 50  ' slide_time
            Dim kankaku As Single = 1 / sLe
            Dim pb1 As vXyz
            pb1 = fJoPos(fKaPos(drPT(0).Pos, drPT(1).Pos, -1), kankaku)
            pr_TmFlg = True

            For k = 1 To sLe - 1
                sKaPos(drPT(1).Pos, pb1)
                Disp_TBook()          '     ５行　再表示
                Wait(0.001)

            Next

            pr_TmFlg = False

            AllClearDr()
            ' Setting SelectedIndex raises cmbT_SelectedIndexChanged only when the index actually
            ' changes, and that handler recomputes TRowI, pr_Ai and SelAUI.
            cmbT.SelectedIndex = TRowI + 1

        End If

        drflg.Flg = 0

    End Sub

    Public Sub AllClearDr()
        ClearDr(drPIc)
        ClearDr(drPT)
        ClearDr(drPE)
        ClearDr(drPL)
        AllDrFlgSet(0)
    End Sub


    Private Sub cmbT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbT.SelectedIndexChanged

        ' pr_Ai is read from DispT(SelectedIndex + 1), because the YobunT terms cancel. Example:
        ' index 4 reads DispT(5).
        Me.TRowI = cmbT.SelectedIndex - YobunT      '  TBOOK  　最上段の　3つ手前が　最上段にくる様に　セット

        Me.pr_Ai = DispT(TRowI + YobunT + 1).n

        Me.SelAUI = AMst(pr_Ai).A_UniID
        AllClearDr()
        com_DispAll()

        TestDisp003()
        ' prvTBarflg is True only while vTBar.Value is assigned from this handler.
        prvTBarflg = True
        vTBar.Value = cmbT.SelectedIndex
        prvTBarflg = False

    End Sub

    ''' <summary>
    ''' Writes a text summary to ltest3. It shows the selected name, then six lines each holding an
    ''' ability name with its three AbCr counts padded to width 4, then the names of the records in
    ''' page 0.
    ''' </summary>
    Public Sub TestDisp003()
        Dim pAi As Long
        Dim s4 As String
        Dim i As Integer
        Dim pIci As Long
        Dim AbCr(2, 5) As Integer

        pAi = rAUIDtoAi(SelAUI)
        If pAi > -1 Then
            With AMst(pAi)

                Call m_frm19.Set_AbiCnt(pAi, AbCr)
                stKa(s4, retName_AUID(SelAUI) & NL)
                For i = 0 To 5
                    stKa(s4, reAbiName(i) & RetStr(AbCr(0, i), 4))
                    stKa(s4, RetStr(AbCr(1, i), 4))
                    stKa(s4, RetStr(AbCr(2, i), 4) & NL)
                Next
                stKa(s4, NL)
                For i = 0 To 5
                    pIci = rIcUIDtoIci(.iconD(0).IcUID(i))
                    If pIci > -1 Then
                        With IcDat(pIci)

                            stKa(s4, reIcName(pIci) & NL)

                        End With
                    End If
                Next

                ltest3.Text = s4
            End With

        End If

    End Sub

#End Region


#Region "　LosBook　イベント系"

    ''' <summary>
    ''' Starts a drag from LosBook. prIci and pr_UpI are reset first, so RereaseLos does nothing
    ''' unless a record is picked here. Picking happens only when DrNML is 0. Sold or used records
    ''' set DrNML to -1 and exit before any drag image is set.
    ''' </summary>
    Private Sub LosBook_MouseDown(sender As Object, e As MouseEventArgs) Handles LosBook.MouseDown

        If pr_IcmFlg Then Exit Sub

        If IconExZeroExit(1) Then Exit Sub

        prIci = -1
        pr_UpI = -1

        drL = 1
        SetClDr(drPL(0), e)


        drPL_0 = drPL(0).Pos

        DrNML = clNML

        Dim tIci As Long


        DrImg = icBrankG
        DrImg2 = icBrankG


        If DrNML = 0 Then
            If retXYtoIci(prIci) Then

                With IcDat(prIci)

                    If .D_Baikyaku Or .D_SiyouZumi Then
                        DrNML = -1
                        Exit Sub                  '   画像  設定　前に非表示にする
                    End If

                    DrImg = GIcon(.B_IM.A_YID).img(.B_IM.A_SyuID)
                    SelIcUI = .A_UniID

                    Select Case .B_IM.A_YID
                        Case iAI.Brs, iAI.Ship
                            ' Brs and Ship records get a second drag image from GFlag, indexed by
                            ' A_YID - 3 and the kind. Others keep the blank image.
                            DrImg2 = GFlag(.B_IM.A_YID - 3, .B_IM.A_SyuID)

                        Case Else : DrImg2 = Me.icBrankG
                    End Select

                    DrSetIc(e, Me.LosBook)

                    Disp_iSIc()
                    SetSelIc(Me.iSIc, True)

                End With
            End If
        End If



    End Sub


#End Region


End Class
