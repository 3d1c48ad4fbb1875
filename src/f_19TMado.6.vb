' Handles the end of a drag on the IcBook control and provides the check, message and apply
' routines for using one item on a person or on another item. IcBook_MouseUp reads the drag state
' (drIc, DrNML, drPIc, SelIcUI). It either animates a one-cell scroll of the grid or, by DrNML,
' releases the item into a slot, toggles a mark, or sells it after confirmation. Each use type has
' three routines. A Chk* function returns an empty string when use is allowed, or a refusal text.
' A GetStr_* function builds the confirmation text. A Siyou_* routine applies the change.
' GetStr_RankUse must run before Siyou_Rank because it sets pr_KaininUID, which Siyou_Rank passes
' on.
Option Strict Off
Option Explicit On
Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form


    Private Sub IcBook_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles IcBook.MouseUp
        Dim c1 As vXyz
        Dim c2 As vXyz
        Dim i1 As Long
        Dim StartN As Integer
        ' When IconExZeroExit(0) is true the sub leaves at once, so drIc, DrNML and SelIcUI keep
        ' their values rather than being reset at the end.
        If IconExZeroExit(0) Then Exit Sub


        ' Only an active drag (drIc = 1) is handled; the flag is cleared first so the body runs
        ' once per drag.
        If drIc = 1 Then
            drIc = 0
            ' The category index under the pointer is offset by YobunN and clamped to ColIc's
            ' bounds before it indexes IcSor.
            i1 = IcCatei + YobunN + clXY(0).x
            rMinMax(i1, 0, UBound(ColIc))
            ' A negative DrNML means the drag was a scroll gesture, not an action on an item.
            If DrNML < 0 Then
                se_Qui("402", 1)
                c1 = fKaPos(drPIc(0).Pos, drPIc(1).Pos, -1.0F)
                ' Each axis snaps one cell only if the drag passed half a cell in I_En.WH; e.g.
                ' WH.x = 100 and c1.x = -70 gives c2.x = -1, while c1.x = 40 leaves c2.x unset.
                If Math.Abs(c1.x) > I_En.WH.x * 0.5 Then c2.x = Math.Sign(c1.x)
                If Math.Abs(c1.y) > I_En.WH.y * 0.5 Then c2.y = Math.Sign(c1.y)
                Dim agIC = ColIc(IcSor(i1).n)
                ' If the row index is already outside its scroll range, the vertical step is
                ' cancelled and c1.y is recomputed from the drag start, so the item just returns
                ' on that axis.
                If Not rMinInMax(agIC.ind, -YobunN, UBound(agIC.id) - YobunN, 1) Then c2.y = 0 : c1.y = fKa(drPIc_0.y, -drPIc(1).Pos.y)
                ' Same rule horizontally; the upper bound is three cells short of ColIc's end,
                ' matching the clamp applied to IcCatei below.
                If Not rMinInMax(IcCatei, -YobunN, UBound(ColIc) - YobunN - 3, 0) Then c2.x = 0 : c1.x = fKa(drPIc_0.x, -drPIc(1).Pos.x)

                ' c1 becomes the offset left after the one-cell snap; with WH.x = 100, c2.x = -1
                ' and c1.x = -70, c1.x = (-1)(-100) + (-70) = 30.
                c1.y = c2.y * -I_En.WH.y + c1.y
                c1.x = c2.x * -I_En.WH.x + c1.x


                StartN = C_BookN
                ' c1 is scaled by 1/StartN through fJoPos so the loop below can apply it in
                ' C_BookN - 1 steps.
                c1 = fJoPos(c1, (1 / StartN))

                ' pr_IcmFlg is True only while the animation loop runs, and it is cleared right
                ' after.
                pr_IcmFlg = True
                For i2 = 1 To StartN - 1
                    ' Each pass moves the dragged position by c1, redraws and waits briefly, so
                    ' the snap is drawn as an animation.
                    sKaPos(drPIc(1).Pos, c1, 1.0F)
                    Disp_IcBook()
                    Wait(0.001)
                Next i2
                pr_IcmFlg = False

                ' After the animation, the row index takes the snap step and is clamped to the
                ' same range tested above, and then it is stored back into ColIc.
                sKa(agIC.ind, c2.y)
                rMinMax(agIC.ind, -YobunN, UBound(agIC.id) - YobunN)
                ColIc(IcSor(i1).n) = agIC
                ' The category index takes the horizontal step and is clamped to the range checked
                ' on the scroll test above.
                sKa(IcCatei, c2.x)
                rMinMax(IcCatei, -YobunN, UBound(ColIc) - YobunN - 3)

            Else                                   '装備する
                If DrNML = 0 Then
                    ' Mode 0 releases the item only if it has not been sold (D_Baikyaku False);
                    ' RereaseIc then assigns it to the nearest slot.
                    If IcDat(prIci).D_Baikyaku = False Then
                        se_Qui("402", 1)
                        SetSelIc(iSIc, False)
                        RereaseIc()
                    End If
                ElseIf DrNML = 1 Then
                    ' If chkMove rejects the gesture the sub exits here, skipping the redraw and
                    ' the state reset at the end.
                    If chkMove(drPIc, 5, 300) = False Then Exit Sub

                    IcDat(prIci).e_chkM = Not IcDat(prIci).e_chkM
                ElseIf DrNML = 2 Then
                    If chkMove(drPIc, 5, 300) = False Then Exit Sub

                    SetSelIc(iSIc, False)
                    ' Mode 2 is a sale. The confirmation text holds the item name, the holder when
                    ' GetEqA returns a name, and the price, with a yes/no prompt.
                    d_st1 = retIcStr(CLng(prIci), 2)
                    sKa(d_st1, "を売却します。" & NL(2))
                    With IcDat(prIci)
                        d_st2 = GetEqA(SelIcUI, 1)
                        ' retBaikyakuGaku is multiplied by 10000 and shown through GetYosan with
                        ' the 万 unit; e.g. 3 gives 30000 added to GC.A_Yosan.
                        Dim pBaikyakuGaku = retBaikyakuGaku(prIci) * 10000
                        If d_st2 <> "" Then sKa(d_st1, "このイコンは" & d_st2 & "が装着しています。" & NL(1))
                        sKa(d_st1, "売却額は " & GetYosan(pBaikyakuGaku, "万", rMoneyTani(GC.PSide, "", 1), True) & "になります。")
                        sKa(d_st1, "よろしいですか？" & NL(1))
                        Show_fMsg(d_st1, 1, 1, -1, -1, "001", 0, "", 1.0F, "")
                        ' Only an OK result (rOkFlg = 1) marks the item sold, unequips it and
                        ' credits the price; cancelling changes nothing.
                        If fMsgP.rOkFlg = 1 Then
                            se_Charin()
                            .D_Baikyaku = True
                            ChkHazusuEq(SelIcUI)
                            sKa(GC.A_Yosan, pBaikyakuGaku)
                        Else
                        End If
                    End With
                End If
            End If

            ' Recalculation of pr_Ai runs after every branch, scrolling included, so derived
            ' values follow any change.
            AMstSaiKeisan(pr_Ai)


            AllClearDr()
            ' IcCatei is clamped to the scrollbar's Minimum..Maximum first, because assigning an
            ' out-of-range Value to a WinForms ScrollBar throws.
            rMinMax(IcCatei, sBar.Minimum, sBar.Maximum)
            sBar.Value = IcCatei
            Disp_IcBook()
            Disp_TBook()
        End If

        ' The drag state is reset for the next gesture on every path that did not exit early.
        drIc = 0
        DrNML = -1
        SelIcUI = -1
    End Sub

    ''' <summary>
    ''' Assigns the selected item to one of six slots. A drop point (clNML = 3) is first turned into
    ''' the nearest slot number 4..9, and then EqI and the slot arrays are rebuilt.
    ''' </summary>
    Sub RereaseIc()
        Dim di As Single
        Dim kl As Single
        ' Nothing happens when there is no drop target or no selected item.
        If clNML = -1 Then Exit Sub
        If CDbl(SelIcUI) = -1 Then Exit Sub

        If clNML = 3 Then
            ' The drop point is moved from IcBook coordinates into EqBook coordinates by the
            ' offset between the two controls.
            tPos.x = drPIc(1).Pos.x - (EqBook.Left - IcBook.Left)
            tPos.y = drPIc(1).Pos.y - (EqBook.Top - IcBook.Top)

            ' The form width is the starting "nearest" distance, so if no slot is closer than
            ' that, i1 stays 0 and slot 0 is chosen.
            kl = Width
            Dim i1 As Integer = 0
            For i2 = 0 To 5
                xy1_2toKyoriNomi(tPos, EqPos(0, i2), di)
                If kl > di Then
                    i1 = i2
                    kl = di
                End If
            Next
            ' The nearest slot 0..5 maps to clNML 4..9; e.g. slot 2 gives clNML 6 and then EqI =
            ' 2.
            clNML = i1 + 4
        End If

        Select Case clNML
            Case 4, 5, 6, 7, 8, 9
                EqI = clNML - 4

                EqSet012345()
                CreateAiIcArray()

        End Select
    End Sub

    ''' <summary>
    ''' Returns a refusal text when the item's level would push the rank index past an end, or an
    ''' empty string when use is allowed. A positive lv is rejected at index 0 and a negative lv at
    ''' index 15, which matches afterR = rank - lv in GetStr_RankUse.
    ''' </summary>
    Function ChkIcRanktukaeruka(pIci As Long, pAi As Long) As String
        ChkIcRanktukaeruka = ""

        Dim s As String
        With AMst(pAi)
            s = ""
            Dim lv, i1, A1 As Integer
            lv = IcDat(pIci).C_Lv(0)
            i1 = -1
            A1 = .B_RankID(1)
            If A1 = 0 And lv > 0 Then i1 = 1
            If A1 = 15 And lv < 0 Then i1 = 2
            If i1 > 0 Then
                GetLosIcName(pIci, 1)
                stKa(s, GetLosIcName(pIci, 1) & "は")
                stKa(s, RMst(A1).A_Name)
                stKa(s, "には")
                stKa(s, "使用できません。")
            End If

        End With
        ChkIcRanktukaeruka = s
    End Function
    ''' <summary>
    ''' Scans groups 0..4 and positions 0..5 of side pSide for pAUID. On the first match it returns
    ''' True with the group and position. With no match it returns False and both outputs are -1.
    ''' </summary>
    Function TakantaiChk_2(pAUID As String, pSide As Integer, ByRef rFi As Integer, ByRef rFoi As Integer) As Boolean
        rFi = -1
        rFoi = -1
        TakantaiChk_2 = False
        For i1 = 0 To 4
            For i2 = 0 To 5
                If ffiFD(pSide, i1).AUID(i2) = pAUID Then
                    TakantaiChk_2 = True
                    rFi = i1
                    rFoi = i2
                    Exit Function
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' Copies the six AUIDs of group pFi into rAUID, which needs at least six elements; pFi = -1
    ''' leaves rAUID untouched.
    ''' </summary>
    Sub Get_BakuryouZeninAUID(pSide As Integer, pFi As Integer, ByRef rAUID() As Object)
        If pFi = -1 Then Exit Sub
        For i2 = 0 To 5
            With ffiFD(pSide, pFi)
                rAUID(i2) = .AUID(i2)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Builds the confirmation text for a rank item. It sets pr_KaininUID to the person's ID when
    ''' the new rank forces removal from their group post; otherwise pr_KaininUID stays -1.
    ''' </summary>
    Function GetStr_RankUse(pIci As Long, pAi As Long) As String
        Dim NHisyo = -1, NAiFi As Integer = -1
        Dim AUID(5) As Object
        Dim NAUID(5) As Long
        Dim NAUAb(5) As Object
        GetStr_RankUse = ""
        pr_KaininUID = -1
        With AMst(pAi)
            Dim nRankI As Integer = .B_RankID(1)
            ' NHisyo is the person's position in their group (0..5) or -1 when they are in none;
            ' in that case no Select case matches and only the plain text is built.
            TakantaiChk_2(.A_UniID, .A_Side, NAiFi, NHisyo)
            InitArray_Ob(NAUAb, -1)

            If NAiFi > -1 Then
                Get_BakuryouZeninAUID(.A_Side, NAiFi, AUID)
                For i2 = 0 To 5
                    NAUAb(i2) = -1
                    NAUID(i2) = rAUIDtoAi(AUID(i2))
                    ' NAUAb holds each group member's rank index, or -1 for an empty or unresolved
                    ' position, so later comparisons skip those.
                    If NAUID(i2) > -1 Then NAUAb(i2) = AMst(NAUID(i2)).B_RankID(1)
                Next
            End If
            Dim lv As Integer = IcDat(pIci).C_Lv(0)

            Dim bUset As Boolean = False
            ' The rank index moves by -lv. Side 1 skips index 1, landing on 0 when rising and on 2
            ' when falling; e.g. rank 3 with lv 2 gives 1, which becomes 0. The result is clamped
            ' to 0..15.
            Dim afterR As Integer = nRankI + (-lv)
            If .A_Side = 1 Then
                If lv > 0 And afterR = 1 Then afterR = 0
                If lv < 0 And afterR = 1 Then afterR = 2
            End If
            rMinMax(afterR, 0, 15)
            Select Case NHisyo
                ' Position 0: a drop (lv < 0) past index 4 triggers removal. So does landing at a
                ' larger index than any occupied position 1..5. The texts treat a larger index as
                ' a lower rank.
                Case 0
                    If lv < 0 Then
                        If afterR > 4 Then
                            stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                            stKa(GetStr_RankUse, NL(1))
                            stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                            stKa(GetStr_RankUse, RMst(afterR).A_Name & "となり、")
                            stKa(GetStr_RankUse, "艦隊司令官に必要な階級を下回るため、司令官職を一時解任されます。")
                            stKa(GetStr_RankUse, NL(2))
                            stKa(GetStr_RankUse, "よろしいですか？")
                            pr_KaininUID = .A_UniID
                        Else
                            For i2 = 1 To 5
                                If afterR > NAUAb(i2) And NAUAb(i2) <> -1 Then bUset = True
                            Next
                            If bUset Then
                                stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                                stKa(GetStr_RankUse, NL(1))
                                stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                                stKa(GetStr_RankUse, RMst(afterR).A_Name & "となり、")
                                stKa(GetStr_RankUse, "現任艦隊幕僚より階級が下回るため司令官職を一時免ぜられます。")
                                stKa(GetStr_RankUse, NL(2))
                                stKa(GetStr_RankUse, "よろしいですか？")
                                pr_KaininUID = .A_UniID
                            End If
                        End If
                    End If
                ' Positions 1..3 are removed when dropping past index 8. When rising to a smaller
                ' index than the position 0 holder, they are relieved.
                Case 1, 2, 3
                    If lv < 0 Then
                        If afterR > 8 Then
                            stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                            stKa(GetStr_RankUse, NL(1))
                            stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                            stKa(GetStr_RankUse, RMst(afterR).A_Name & "となり、")
                            stKa(GetStr_RankUse, "艦隊主任幕僚に必要な階級を下回るため、一時解任されます。")
                            stKa(GetStr_RankUse, NL(2))
                            stKa(GetStr_RankUse, "よろしいですか？")
                            pr_KaininUID = .A_UniID
                        End If
                    ElseIf lv > 0 Then
                        If afterR < NAUAb(0) And NAUAb(0) <> -1 Then '艦隊司令官より上がるのなら
                            stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                            stKa(GetStr_RankUse, NL(1))
                            stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                            stKa(GetStr_RankUse, RMst(afterR).A_Name & "となり、")
                            stKa(GetStr_RankUse, "現任艦隊司令官より階級が上回るため、幕僚職を一時免ぜられます。")
                            stKa(GetStr_RankUse, NL(2))
                            stKa(GetStr_RankUse, "よろしいですか？")
                            pr_KaininUID = .A_UniID
                        End If
                    End If
                ' Positions 4 and 5 have only the rising check against the position 0 holder.
                Case 4, 5
                    If lv > 0 Then
                        If afterR < NAUAb(0) And NAUAb(0) <> -1 Then
                            stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                            stKa(GetStr_RankUse, NL(1))
                            stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                            stKa(GetStr_RankUse, RMst(afterR).A_Name & "となり、")
                            stKa(GetStr_RankUse, "現任艦隊司令官より階級が上回るため、幕僚職を一時免ぜられます。")
                            stKa(GetStr_RankUse, NL(2))
                            stKa(GetStr_RankUse, "よろしいですか？")
                            pr_KaininUID = .A_UniID
                        End If
                    End If
            End Select
            ' When no removal case applied, the plain text with the new rank name is used.
            If Trim(GetStr_RankUse) = "" Then
                stKa(GetStr_RankUse, GetLosIcName(pIci, 1) & " を使用します。")
                stKa(GetStr_RankUse, NL(1))
                stKa(GetStr_RankUse, retName_AUID(.A_UniID, 4, "") & "提督は")
                stKa(GetStr_RankUse, RMst(afterR).A_Name & "となります。")
                stKa(GetStr_RankUse, NL(2))
                stKa(GetStr_RankUse, "よろしいですか？")

            End If
        End With

    End Function
    ''' <summary>
    ''' Applies a rank item using the same afterR rule as GetStr_RankUse, so the two must stay in
    ''' step. fi_Kainin then receives the pr_KaininUID left by that earlier call.
    ''' </summary>
    Sub Siyou_Rank(pIci As Long, pAi As Long)
        With AMst(pAi)
            Dim lv = IcDat(pIci).C_Lv(0)
            Dim nRankI As Integer = .B_RankID(1)
            Dim afterR As Integer = nRankI + (-lv)
            If .A_Side = 1 Then
                If lv > 0 And afterR = 1 Then afterR = 0
                If lv < 0 And afterR = 1 Then afterR = 2
            End If
            rMinMax(afterR, 0, 15)
            Dim st As Long = 0
            ' A rise keeps the credit above the old rank's threshold. Credit 150, old threshold
            ' 100 and new threshold 200 give 250. A drop or a zero level resets credit to the new
            ' threshold.
            If lv > 0 Then st = .C_Credit(1) - RMst(nRankI).B_Raise(.A_Side)
            .C_Credit(1) = RMst(afterR).B_Raise(.A_Side) + st
            .B_RankID(1) = afterR
            f_0TList.fi_Kainin(pr_KaininUID)
        End With
    End Sub
    ''' <summary>
    ''' Refuses an attribute item whose attribute equals the target's. clNML 3 targets person pAi
    ''' and 4..10 target item pUpi. A target of -1 returns an empty string, and any other clNML
    ''' compares against attribute 0.
    ''' </summary>
    Function ChkAtbTukaeruka(pIci As Long, pUpi As Long, pAi As Long) As String
        ChkAtbTukaeruka = ""
        Dim s As String
        s = ""
        Dim atb As Integer
        Select Case clNML
            Case 3
                If pAi = -1 Then Exit Function
                atb = AMst(pAi).C_Atb
            Case 4, 5, 6, 7, 8, 9, 10
                If pUpi = -1 Then Exit Function
                atb = IcDat(pUpi).C_Atb
        End Select


        If Trim(s) = "" Then
            If IcDat(pIci).C_Atb = atb Then
                stKa(s, "属性が")
                stKa(s, "変化しないため使用できません。")

            End If
        End If

        ChkAtbTukaeruka = s
    End Function
    ''' <summary>
    ''' Builds the "from → to" attribute text. In the item-target case with pUpi = -1, it returns
    ''' before assigning, so the result is Nothing.
    ''' </summary>
    Function GetStr_AtbUse(pIci As Long, pUpi As Long, pAi As Long) As String
        Dim s As String = ""
        Dim ipi As Integer
        stKa(s, GetLosIcName(pIci, 1))
        stKa(s, " を ")
        Select Case clNML
            Case 3
                stKa(s, retName_Ai(pAi, 1))
                ipi = AMst(pAi).C_Atb
            Case 4, 5, 6, 7, 8, 9, 10
                If pUpi = -1 Then Exit Function
                stKa(s, reIcName_Ici(pUpi, 2))
                ipi = IcDat(pUpi).C_Atb
        End Select
        stKa(s, "に使用して")
        stKa(s, "属性を【" & AtbMst(ipi).Name & "】から【" & AtbMst(IcDat(pIci).C_Atb).Name & "】")
        stKa(s, "に変更します。")
        stKa(s, NL(2) & "よろしいですか？")
        GetStr_AtbUse = s
    End Function
    ''' <summary>
    ''' Copies the item's attribute onto the person or item chosen by clNML; other clNML values
    ''' change nothing.
    ''' </summary>
    Sub Siyou_Atb(pIci As Long, pUpi As Long, pAi As Long)
        Dim atb As Integer = IcDat(pIci).C_Atb
        Select Case clNML
            Case 3
                AMst(pAi).C_Atb = atb
            Case 4, 5, 6, 7, 8, 9, 10
                IcDat(pUpi).C_Atb = atb
        End Select
    End Sub

    ''' <summary>
    ''' The target item must have B_IM.B_Eq of 1 or 2, and its C_Fit must differ from the used
    ''' item's; the first failing check sets the text.
    ''' </summary>
    Function ChkBuiTukaeruka(pIci As Long, pUpi As Long) As String
        ChkBuiTukaeruka = ""
        Dim s As String = ""

        With IcDat(pUpi)
            Select Case .B_IM.B_Eq
                Case 1, 2
                Case Else
                    stKa(s, GetLosIcName(pIci, 1))
                    stKa(s, " を ")
                    stKa(s, reIcName_Ici(pUpi, 1))
                    stKa(s, "には")
                    stKa(s, "使用できません。")
            End Select
            If Trim(s) = "" Then
                If IcDat(pIci).C_Fit = .C_Fit Then
                    stKa(s, GetLosIcName(pIci, 1))
                    stKa(s, " を ")
                    stKa(s, reIcName_Ici(pUpi, 2))
                    stKa(s, "に使用しても 部位が")
                    stKa(s, "変化しないため使用できません。")

                End If
            End If
        End With
        ChkBuiTukaeruka = s
    End Function
    Function GetStr_BuiUse(pIci As Long, pUpi As Long) As String
        Dim s As String = ""
        stKa(s, GetLosIcName(pIci, 1))
        stKa(s, " を ")
        stKa(s, reIcName_Ici(pUpi, 2))
        stKa(s, "に使用して 部位を")
        stKa(s, reBuiName(IcDat(pUpi).C_Fit, 0) & "から" & reBuiName(IcDat(pIci).C_Fit, 0))
        stKa(s, "に変更します。")
        stKa(s, NL(2) & "よろしいですか？")
        GetStr_BuiUse = s
    End Function
    ''' <summary>
    ''' The target takes the used item's C_Fit, as described by GetStr_BuiUse.
    ''' </summary>
    Sub Siyou_Bui(pIci As Long, pUpi As Long)
        IcDat(pUpi).C_Fit = IcDat(pIci).C_Fit
    End Sub

    ''' <summary>
    ''' Only category 2 targets accept this item. C_Lv(1) is a 0-based cap, so the stored value 9 is
    ''' reported as the maximum of 10.
    ''' </summary>
    Function ChkIcMaxTukaeruka(pIci As Long, pUpi As Long) As String
        ChkIcMaxTukaeruka = ""
        Dim s As String = ""
        With IcDat(pUpi)
            Dim cate = .B_IM.B_Cate
            If cate = 2 Then
            Else
                stKa(s, GetLosIcName(pIci, 1))
                stKa(s, " を ")
                stKa(s, reIcName_Ici(pUpi, 1))
                stKa(s, "には")
                stKa(s, "使用できません。")
            End If
            If Trim(s) = "" Then
                If .C_Lv(1) = 9 Then
                    stKa(s, reIcName_Ici(pUpi, 1))
                    stKa(s, "のレベル上限値は")
                    stKa(s, "すでに10です。")
                End If
            End If
        End With
        ChkIcMaxTukaeruka = s
    End Function
    Function GetStr_IcMaxUse(pIci As Long, pUpi As Long) As String
        Dim s As String = ""
        With IcDat(pUpi)
            Dim pilv = IcDat(pIci).C_Lv(0)
            Dim lv2 As Integer = .C_Lv(1)

            stKa(s, GetLosIcName(pIci, 1))
            stKa(s, " を ")
            stKa(s, reIcName_Ici(pUpi, 2))
            stKa(s, "に使用します。")
            ' Warns when the raise would pass the cap. C_Lv(1) = 7 and a level of 4 give 11 > 9,
            ' and Siyou_IcMax then clamps the result to 9.
            If lv2 + pilv > 9 Then
                stKa(s, NL(1) & "レベル上限値は10までしか上がりません。")

            End If
            stKa(s, NL(2) & "よろしいですか？")
        End With
        GetStr_IcMaxUse = s
    End Function
    ''' <summary>
    ''' Adds the item's level to the target's cap and clamps it to 0..9; any excess is lost.
    ''' </summary>
    Sub Siyou_IcMax(pIci As Long, pUpi As Long)
        With IcDat(pUpi)
            Dim pilv = IcDat(pIci).C_Lv(0)
            sKa(.C_Lv(1), pilv)
            rMinMax(.C_Lv(1), 0, 9)
        End With
    End Sub
    ''' <summary>
    ''' Category 1 or 2 targets only. The target is refused once its current level minus one reaches
    ''' C_Lv(1).
    ''' </summary>
    Function ChkIcLvtukaeruka(pIci As Long, pUpi As Long) As String
        ChkIcLvtukaeruka = ""
        Dim s As String
        Dim lv As Integer
        With IcDat(pUpi)
            s = ""
            Select Case .B_IM.B_Cate
                Case 1, 2
                Case Else
                    stKa(s, GetLosIcName(pIci, 1))
                    stKa(s, " を ")
                    stKa(s, reIcName_Ici(pUpi, 1))
                    stKa(s, "には")
                    stKa(s, "使用できません。")
            End Select
            If Trim(s) = "" Then
                lv = m_frm19.reIcitoLv(pUpi)
                If lv - 1 >= .C_Lv(1) Then
                    stKa(s, reIcName_Ici(pUpi, 1))
                    stKa(s, "は")
                    stKa(s, "これ以上レベルを上げられません。")
                End If
            End If
        End With
        ChkIcLvtukaeruka = s
    End Function
    Function GetStr_LosIcLvUse(pIci As Long, pUpi As Long) As String
        Dim s As String = ""
        Dim lv As Integer
        Dim lv2 As Integer
        Dim lv3 As Integer
        With IcDat(pUpi)
            lv = m_frm19.reIcitoLv(pUpi)
            lv2 = IcDat(pIci).C_Lv(0)
            lv3 = m_frm19.rIcMMLv(IcDat(pUpi).C_Lv(1))
            stKa(s, GetLosIcName(pIci, 1))
            stKa(s, " を ")
            stKa(s, reIcName_Ici(pUpi, 2))
            stKa(s, "に使用します。")
            ' Shows by how much the new level would exceed the cap from rIcMMLv; level 5, item
            ' level 3 and cap 6 give an excess of 2.
            If lv + lv2 > lv3 Then
                stKa(s, NL(1) & "レベル上限を " & lv + lv2 - lv3 & "超えています。")
            End If
            stKa(s, NL(2) & "よろしいですか？")

        End With
        GetStr_LosIcLvUse = s
    End Function
End Class
