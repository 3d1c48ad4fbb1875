' Recomputes each admiral's equipment stat bonuses from the icons assigned to its two commanders'
' six slots, then redraws f_10First if it is visible. AMstSaiKeisan first rescales every icon's
' six point values into index 1 of the IconMst arrays. It then runs a per-admiral pass that reads
' only those index-1 values, so the rescale must come first. In that pass it gathers per-slot
' contributions into B_*(1) and writes totals into B_*(2). GetEqidTrue supplies the neighbouring
' slots that a YID 2 icon of SyuID 5 or 6 boosts.
Partial Module m_Data
    ''' <summary> Admiralマスタの再計算・再設定およびフォームの再描画 </summary>
    ''' <param name="p_Ai">内部ID・番号・インデックス</param>
    ''' <remarks></remarks>
    Public Sub AMstSaiKeisan(Optional ByVal p_Ai As Integer = -1)
        Dim mAi As Integer
        Dim i As Integer
        Dim pAi As Long
        Dim mUID As String
        Dim uA As Single
        Dim plus As Single
        Dim plus2 As Single
        ' One row per commander (0 and 1). Column 0 holds the slot of a boosting icon and column 1
        ' its bonus; -1 in column 0 means no boost.
        Dim EdCid(,) As Single
        Dim LBAi As Integer
        Dim UBAi As Integer
        '1
        If IcDat(0).B_IM.A_SyuID <> Nothing Then
            For i = 0 To UBound(IcDat)
                If IcDat(i).B_IM.A_YID = 3 Or IcDat(i).B_IM.A_YID = 4 Then
                    IcDat(i).B_IM.C_pCom(1) = IcDat(i).B_IM.C_pCom(0)
                    IcDat(i).B_IM.C_pMan(1) = IcDat(i).B_IM.C_pMan(0)
                    IcDat(i).B_IM.C_pInt(1) = IcDat(i).B_IM.C_pInt(0)
                    IcDat(i).B_IM.C_pMob(1) = IcDat(i).B_IM.C_pMob(0)
                    IcDat(i).B_IM.C_pAtt(1) = IcDat(i).B_IM.C_pAtt(0)
                    IcDat(i).B_IM.C_pDef(1) = IcDat(i).B_IM.C_pDef(0)
                Else
                    Dim Ban As Integer = m_frm19.reIcitoLv(i)
                    IcDat(i).B_IM.C_pCom(1) = IcDat(i).B_IM.C_pCom(0) * Ban
                    IcDat(i).B_IM.C_pMan(1) = IcDat(i).B_IM.C_pMan(0) * Ban
                    IcDat(i).B_IM.C_pInt(1) = IcDat(i).B_IM.C_pInt(0) * Ban
                    IcDat(i).B_IM.C_pMob(1) = IcDat(i).B_IM.C_pMob(0) * Ban
                    IcDat(i).B_IM.C_pAtt(1) = IcDat(i).B_IM.C_pAtt(0) * Ban
                    IcDat(i).B_IM.C_pDef(1) = IcDat(i).B_IM.C_pDef(0) * Ban
                End If
            Next
        End If
        '1
        ReDim EdCid(1, 1)
        LBAi = LBound(AMst)
        UBAi = UBound(AMst)
        ' A p_Ai of zero or more limits the pass to that one admiral; the default -1 recomputes
        ' all of AMst.
        If p_Ai > -1 Then
            LBAi = p_Ai
            UBAi = p_Ai
        End If
        For mAi = LBAi To UBAi
            ' Dim with bounds inside the loop allocates fresh zeroed arrays for each admiral. Cp
            ' is indexed by commander, slot and stat (Com, Man, Int, Mob, Att, Def); Sum is per
            ' stat and spans both commanders.
            Dim Cp(1, 5, 5) As Single
            Dim Sum(5) As Single
            ' Reset with -1 for each admiral so that a boost recorded for the previous admiral is
            ' not applied again.
            ClearArr_2(EdCid, -1)
            For i = 0 To 1 'Each Both commander
                Dim j As Integer
                For j = 0 To 5 'each equ id
                    mUID = AMst(mAi).iconD(i).IcUID(j)
                    pAi = rIcUIDtoIci(mUID)
                    plus = 0
                    plus2 = 0
                    uA = 0
                    If pAi > -1 And IcDat(0).A_UniID <> "" Then
                        Dim Ban As Integer = m_frm19.reIcitoLv(pAi)
                        With IcDat(pAi)
                            'master
                            If .B_IM.A_YID = 3 Or .B_IM.A_YID = 4 Then
                                ' YID 3 and 4 icons get a bonus unit of 1, matching their unscaled
                                ' points.
                                Ban = 1
                            End If
                            If ChkAtbKeitou(.C_Atb, AMst(mAi).C_Atb) = True Then
                                plus = Ban
                            End If
                            If .C_Fit = j Then
                                plus2 = Ban
                            End If
                            ' One unit is added when ChkAtbKeitou matches the icon's attribute to
                            ' the admiral's, and another when C_Fit equals this slot. For example,
                            ' a multiplier of 3 with both matches gives uA=6, which is added to
                            ' every positive stat below.
                            uA = plus + plus2
                            Select Case .B_IM.A_YID
                                Case 2
                                    Select Case CInt(.B_IM.A_SyuID)
                                        Case 5, 6
                                            ' This icon adds no stats itself. It records its slot
                                            ' and its command value plus uA for use after the slot
                                            ' loop; a second such icon on the same commander
                                            ' overwrites the first.
                                            EdCid(i, 0) = j
                                            EdCid(i, 1) = .B_IM.C_pCom(1) + uA
                                    End Select
                                Case 1, 3, 4
                                    ' Only stats with a positive scaled value reach sKa, so other
                                    ' cells stay 0.
                                    If .B_IM.C_pCom(1) > 0 Then
                                        sKa(Cp(i, j, 0), .B_IM.C_pCom(1) + uA)
                                    End If
                                    If .B_IM.C_pMan(1) > 0 Then
                                        sKa(Cp(i, j, 1), .B_IM.C_pMan(1) + uA)
                                    End If
                                    If .B_IM.C_pInt(1) > 0 Then
                                        sKa(Cp(i, j, 2), .B_IM.C_pInt(1) + uA)
                                    End If
                                    If .B_IM.C_pMob(1) > 0 Then
                                        sKa(Cp(i, j, 3), .B_IM.C_pMob(1) + uA)
                                    End If
                                    If .B_IM.C_pAtt(1) > 0 Then
                                        sKa(Cp(i, j, 4), .B_IM.C_pAtt(1) + uA)
                                    End If
                                    If .B_IM.C_pDef(1) > 0 Then
                                        sKa(Cp(i, j, 5), .B_IM.C_pDef(1) + uA)
                                    End If
                            End Select
                        End With
                    End If
                Next
                ' Applies the recorded bonus to each positive cell of the slots flagged by
                ' GetEqidTrue. The boosting slot's own cells are 0 and are skipped by the > 0
                ' test.
                If EdCid(i, 0) > -1 Then
                    Dim pEqID() As Boolean
                    ReDim pEqID(5)
                    GetEqidTrue(pEqID, EdCid(i, 0))
                    For j = 0 To UBound(pEqID)
                        If pEqID(j) Then
                            Dim k As Integer
                            For k = 0 To 5
                                If Cp(i, j, k) > 0 Then
                                    sKa(Cp(i, j, k), EdCid(i, 1))
                                End If
                            Next
                        End If
                    Next
                End If
                Dim m As Integer
                ' Calls sKa on Sum(j) with every slot's value for stat j, once per commander.
                For m = 0 To 5
                    For j = 0 To 5
                        sKa(Sum(j), Cp(i, m, j))
                    Next
                Next
            Next
            With AMst(mAi)
                ' Index 1 receives the sums rounded by fRound to 0 digits, and index 2 is base
                ' plus bonus. For example, B_Com(0)=50 with a rounded sum of 12 gives B_Com(2)=62.
                .B_Com(1) = fRound(Sum(0), 0)
                .B_Man(1) = fRound(Sum(1), 0)
                .B_Int(1) = fRound(Sum(2), 0)
                .B_Mob(1) = fRound(Sum(3), 0)
                .B_Att(1) = fRound(Sum(4), 0)
                .B_Def(1) = fRound(Sum(5), 0)
                .B_Com(2) = .B_Com(0) + .B_Com(1)
                .B_Man(2) = .B_Man(0) + .B_Man(1)
                .B_Int(2) = .B_Int(0) + .B_Int(1)
                .B_Mob(2) = .B_Mob(0) + .B_Mob(1)
                .B_Att(2) = .B_Att(0) + .B_Att(1)
                .B_Def(2) = .B_Def(0) + .B_Def(1)
            End With
        Next
        '2
        If f_10First.Visible Then f_10First.DispYousyoku()
    End Sub
    ''' <summary>装備適正：iconマスタより</summary>
    Public Sub GetEqidTrue(ByRef pEqID() As Boolean, ByVal pi As Integer)
        ' Slots 1 to 5 form a ring, with index 0 padded by 5 and index 6 by 1, so pi-1 and pi+1
        ' stay inside the array.
        Dim ListM(6) As Integer
        ListM(0) = 5
        ListM(1) = 1
        ListM(2) = 2
        ListM(3) = 3
        ListM(4) = 4
        ListM(5) = 5
        ListM(6) = 1
        ' pi 0 flags every slot, while pi 1 to 5 flags only its two ring neighbours: pi=1 flags 2
        ' and 5, and pi=5 flags 1 and 4. Other values flag nothing. Entries are only set, never
        ' cleared, so the caller passes a fresh array with at least six elements.
        Select Case pi
            Case 0
                Dim j As Integer
                For j = 0 To UBound(pEqID)
                    pEqID(j) = True
                Next
            Case 1 To 5
                pEqID(ListM(pi + 1)) = True '+
                pEqID(ListM(pi - 1)) = True '-
        End Select
    End Sub

End Module
