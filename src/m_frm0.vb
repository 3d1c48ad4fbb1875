''' <summary>
''' Helper routines over the game's shared tables: point hit-tests against rectangles and circles,
''' lookups that turn an admiral UID into its side, fleet and slot in ffiFD, and field-by-field
''' copies of UnitData. CalcFleetPow, ZansuuCount and CalcYousyokuby derive unit and post values
''' from the SMst1, AMst and IPMst masters combined with fleet corrections. GameDataAutoReset
''' reloads config and saved data, then calls the fleet, ship, icon and admiral reset routines in
''' turn, ending with AMstSaiKeisan(-1). The two ChkandKainin routines clear UID references from
''' posts and fleet slots. Whenever slot 1 or 2 is cleared they zero every unit's B_AtcNo, because
''' CalcFleetPow uses that value to index the slot array.
''' </summary>
Module m_frm0
    Public f0_TFlg As Integer
    Public TLstFlg1 As Integer
    Public pSelAUID As String
    Public pSelIPn As Integer
    Public TestTlflg2 As Integer
    Public SyokikaFlg As Integer
    Public TListID As Integer

    Public gPos As GradePos
    Public Structure GradePos
        Public Pos As vXyz
        Public by As Single
    End Structure

    ''' <summary>
    ''' Used by rePosID2, where r is the hit radius for that entry alone rather than one radius
    ''' shared by the whole list.
    ''' </summary>
    Public Structure PlanetPos
        Public Pos As vXyz
        Public r As Single
    End Structure

    ''' <summary>
    ''' Returns the index of the first rectangle in pArr that contains pPos, or -1 when none does.
    ''' An empty array (UBound -1) skips the loop and also returns -1. Where rectangles overlap, the
    ''' earlier entry wins.
    ''' </summary>
    Public Function rePosEnID(pPos As vXyz, pArr As PosEn()) As Integer
        Dim routf As Integer = -1

        For i As Integer = 0 To UBound(pArr)
            If reInArea(pPos, pArr(i)) Then
                routf = i
                Exit For
            End If
        Next

        Return routf
    End Function


    ''' <summary>
    ''' Edges are inclusive and only x and y are tested. With LT at (10,20) and WH at (5,5), any x
    ''' from 10 to 15 and any y from 20 to 25 counts as inside. And does not short-circuit, so both
    ''' comparisons of each pair are always evaluated.
    ''' </summary>
    Public Function reInArea(pPos As vXyz, pPos2 As PosEn) As Boolean
        Dim rb As Boolean
        If pPos.x >= pPos2.LT.x And pPos.x <= pPos2.LT.x + pPos2.WH.x Then
            If pPos.y >= pPos2.LT.y And pPos.y <= pPos2.LT.y + pPos2.WH.y Then
                rb = True
            End If
        End If

        Return rb
    End Function

    ''' <summary>
    ''' Treats pPos as a point (radius 0) and each entry as a circle of radius pr via
    ''' CircleColli_Pos. The first hit's index is returned, or -1 if nothing is hit.
    ''' </summary>
    Public Function rePosID(pPos As vXyz, pArr() As vXyz, pr As Single) As Integer
        Dim routf As Integer = -1

        For i As Integer = 0 To UBound(pArr)
            If CircleColli_Pos(pPos, 0, pArr(i), pr) Then
                routf = i
                Exit For
            End If
        Next

        Return routf

    End Function

    ''' <summary>
    ''' Same search as rePosID, but index pi is skipped so an object testing against its own list
    ''' does not find itself. A pi outside the array's range skips nothing.
    ''' </summary>
    Public Function rePosID_NotMe(pPos As vXyz, pArr() As vXyz, pr As Single, pi As Integer) As Integer
        Dim routf As Integer = -1

        For i As Integer = 0 To UBound(pArr)
            If i <> pi Then
                If CircleColli_Pos(pPos, 0, pArr(i), pr) Then
                    routf = i
                    Exit For
                End If
            End If
        Next

        Return routf

    End Function

    ''' <summary>
    ''' Each entry uses its own radius r. With no Exit For the loop keeps going after a hit, so when
    ''' circles overlap the last matching index is returned, not the first.
    ''' </summary>
    Public Function rePosID2(pPos As vXyz, pArr() As PlanetPos) As Integer
        Dim routf As Integer = -1

        For i As Integer = 0 To UBound(pArr)
            If CircleColli_Pos(pPos, 0, pArr(i).Pos, pArr(i).r) Then
                routf = i

            End If
        Next

        Return routf

    End Function

    ''' <summary>
    ''' Single-target form of rePosID: True when CircleColli_Pos finds pPos within radius pr of p2.
    ''' </summary>
    Public Function rePosTrue(pPos As vXyz, p2 As vXyz, pr As Single) As Boolean
        Dim rb As Boolean


        If CircleColli_Pos(pPos, 0, p2, pr) Then
            rb = True

        End If


        Return rb

    End Function

    ''' <summary>
    ''' Scans ffiFD side 0 then side 1, fleets 0 to 17, and each fleet's AUID slots in order, so the
    ''' first match in that order wins. The chain of Exit For statements leaves iSide, i2 and i3 at
    ''' the matching indices. When nothing matches, the outputs stay -1 and False is returned.
    ''' </summary>
    Public Function reAUIDtoSideFiFoi(pAUID As String, ByRef rSide As Integer, ByRef rFi As Integer, ByRef rFoI As Integer) As Boolean
        Dim tf As Boolean = False
        Dim iSide, i2, i3 As Integer
        rSide = -1
        rFi = -1
        rFoI = -1

        tf = False
        For iSide = 0 To 1
            For i2 = 0 To 17
                ' Each fleet's AUID array is bounded by its own UBound, so fleets need not share a
                ' slot count.
                For i3 = 0 To UBound(ffiFD(iSide, i2).AUID)
                    If pAUID = ffiFD(iSide, i2).AUID(i3) Then
                        tf = True
                        Exit For
                    End If
                Next
                If tf Then Exit For
            Next
            If tf Then Exit For
        Next

        ' Loop variables are copied out only on a match; after a full scan without one they have
        ' run past their ranges (iSide ends at 2).
        If tf Then
            rSide = iSide
            rFi = i2
            rFoI = i3

        End If

        reAUIDtoSideFiFoi = tf
    End Function

    ''' <summary>
    ''' Resolves the UID to side, fleet and slot first, then asks reSyokusekiName for the name with
    ''' pflg passed through. An unknown UID yields an empty string.
    ''' </summary>
    Public Function retAUIDtoSyokuseki(pAUID As String, Optional pflg As Integer = 0) As String
        Dim rs As String
        Dim tf As Boolean
        Dim tSide As Integer = -1
        Dim tFi As Integer = -1
        Dim tFoI As Integer = -1
        tf = False
        rs = ""
        tf = reAUIDtoSideFiFoi(pAUID, tSide, tFi, tFoI)

        If tf Then
            rs = reSyokusekiName(tSide, tFi, tFoI, pflg)

        End If

        retAUIDtoSyokuseki = rs

    End Function

    ''' <summary>
    ''' Copies d into p member by member instead of assigning the whole structure. Array members of
    ''' a structure are references, so a plain p = d would leave both sharing the same arrays.
    ''' Writing into p's existing arrays keeps p independent, but p's arrays must already exist.
    ''' </summary>
    Public Sub UnitDataCopy(ByRef p As UnitData, d As UnitData)
        'Public oVec As Vector
        With p.oVec
            .FlagID = d.oVec.FlagID
            .GID = d.oVec.GID
            .oID = d.oVec.oID

            'Public Vec As VecData
            With .Vec
                .Start = d.oVec.Vec.Start
                .Speed = d.oVec.Vec.Speed
                .roPos = d.oVec.Vec.roPos
                .relPos = d.oVec.Vec.relPos
                .r = d.oVec.Vec.r
                .Now = d.oVec.Vec.Now
                .nAng = d.oVec.Vec.nAng
                .mNow = d.oVec.Vec.mNow
                .Midd = d.oVec.Vec.Midd
                .MidAng = d.oVec.Vec.MidAng
                .MaxSpeed = d.oVec.Vec.MaxSpeed
                .Last = d.oVec.Vec.Last
                .LAng = d.oVec.Vec.LAng
                .Gr = d.oVec.Vec.Gr
                .d = d.oVec.Vec.d
                .Ang = d.oVec.Vec.Ang
                .Accel = d.oVec.Vec.Accel
            End With
        End With

        'sDat(14) As ShipsData
        For i As Integer = 0 To UBound(d.sDat)
            p.sDat(i) = sDatCopy(d.sDat(i))
        Next

        ' Only the listed indexes are copied: two ship counts, three corrections, and two entries
        ' of each power pair.
        p.D_Ships(0) = d.D_Ships(0)
        p.D_Ships(1) = d.D_Ships(1)
        p.D_JHosei(0) = d.D_JHosei(0)
        p.D_JHosei(1) = d.D_JHosei(1)
        p.D_JHosei(2) = d.D_JHosei(2)
        p.C_Mobility = d.C_Mobility
        p.C_Defense = d.C_Defense
        p.C_AttackS = d.C_AttackS
        p.C_AttackL = d.C_AttackL
        p.B_SpPow = d.B_SpPow
        p.B_SID = d.B_SID
        p.B_RestPow = d.B_RestPow
        p.B_AttPow(0) = d.B_AttPow(0)
        p.B_AttPow(1) = d.B_AttPow(1)
        p.B_AtcNo = d.B_AtcNo
        p.B_ActPow(0) = d.B_ActPow(0)
        p.B_ActPow(1) = d.B_ActPow(1)
        p.B_DecPow(0) = d.B_DecPow(0)
        p.B_DecPow(1) = d.B_DecPow(1)
        p.B_TarID = d.B_TarID
        p.A_UNo = d.A_UNo
        p.A_Side = d.A_Side
        p.A_ModeMove = d.A_ModeMove
        p.A_FNo = d.A_FNo
        p.A_Auto = d.A_Auto
    End Sub

    ''' <summary>
    ''' Only plat0, plat1, Armor0 and Armor1 are carried over; any other ShipsData member of the
    ''' result keeps its default value.
    ''' </summary>
    Public Function sDatCopy(d As ShipsData) As ShipsData
        Dim rsDat As ShipsData
        With rsDat
            .plat0 = d.plat0
            .plat1 = d.plat1
            .Armor0 = d.Armor0
            .Armor1 = d.Armor1
        End With
        sDatCopy = rsDat
    End Function

    ''' <summary>
    ''' Splits D_Ships(0) evenly over the sDat entries and sets every entry's armor to C_Defense.
    ''' With 15 entries and 100 ships, iBun is 15 and integer division gives iA = 6 per entry. The
    ''' loop runs from the top index down, so entries above 0 are finished first.
    ''' </summary>
    Public Sub SetData_sDat(ByRef pUD As UnitData)
        Dim pb As Integer = pUD.C_Defense

        Dim iBun As Integer = UBound(pUD.sDat) + 1
        Dim iA As Integer = pUD.D_Ships(0) \ iBun
        Dim iSum As Integer = 0
        For i As Integer = UBound(pUD.sDat) To 0 Step -1
            With pUD.sDat(i)
                .Armor0 = pUD.C_Defense
                .Armor1 = pUD.C_Defense
                .plat0 = iA
                .plat1 = iA
            End With
            ' Index 0 is never passed to sKa. After the loop it is set to D_Ships(0) minus iSum,
            ' so it absorbs whatever iSum does not cover.
            If i <> 0 Then
                sKa(iSum, iA)

            End If
        Next

        ' plat1 mirrors plat0 here, just as it does for every other entry.
        pUD.sDat(0).plat0 = pUD.D_Ships(0) - iSum
        pUD.sDat(0).plat1 = pUD.sDat(0).plat0
    End Sub

    ''' <summary>
    ''' Fills rAbi(0) to rAbi(5) with index 2 of B_Com, B_Man, B_Int, B_Mob, B_Att and B_Def, in the
    ''' same order CalcYousyokuby uses for tABB. rAbi needs at least six elements, and the values
    ''' are stored boxed as Object.
    ''' </summary>
    Public Sub GetCAbi(pAmst As AdmiralMst, ByRef rAbi() As Object)
        rAbi(0) = pAmst.B_Com(2)
        rAbi(1) = pAmst.B_Man(2)
        rAbi(2) = pAmst.B_Int(2)
        rAbi(3) = pAmst.B_Mob(2)
        rAbi(4) = pAmst.B_Att(2)
        rAbi(5) = pAmst.B_Def(2)
    End Sub

    ''' <summary>
    ''' For each of the ten units in fleet pFi of side pSide, rebuilds four combat values from the
    ''' ship master row chosen by the unit's B_SID and the fleet's D_JHosei and D_Hosei factors.
    ''' Mobility and defense scale their D_JHosei term by 10. For example, C_Gene(0) = 20,
    ''' D_JHosei(0) = 1 and D_Hosei(3) = 1.5 give C_Mobility = (20 + 10) * 1.5 = 45.
    ''' </summary>
    Public Sub CalcFleetPow(pSide As Integer, pFi As Integer)
        Dim pfno As Long, pAMst As AdmiralMst, pSMst1 As ShipMst1

        With ffiFD(pSide, pFi)
            For i As Integer = 0 To 9


                With .UD(i)
                    pSMst1 = SMst1(pSide, .B_SID)

                    .C_Mobility = (pSMst1.C_Gene(0) + ffiFD(pSide, pFi).D_JHosei(0) * 10) * ffiFD(pSide, pFi).D_Hosei(3)
                    .C_AttackS = (pSMst1.C_RangeS(0) + ffiFD(pSide, pFi).D_JHosei(1)) * ffiFD(pSide, pFi).D_Hosei(4)
                    .C_AttackL = (pSMst1.C_RangeL(0) + ffiFD(pSide, pFi).D_JHosei(1)) * ffiFD(pSide, pFi).D_Hosei(4)
                    .C_Defense = (pSMst1.C_Armor(0) + ffiFD(pSide, pFi).D_JHosei(2) * 10) * ffiFD(pSide, pFi).D_Hosei(5)
                End With


                ' The unit's B_AtcNo indexes the fleet's AUID slots, so it must stay within that
                ' array; the admiral in that slot supplies the modifiers. If the UID resolves to
                ' no admiral (-1), the unit keeps only the ship-based values and its power fields
                ' are left as they were.
                pfno = rAUIDtoAi(.AUID(.UD(i).B_AtcNo))
                If pfno > -1 Then
                    With ffiFD(pSide, pFi).UD(i)
                        pAMst = AMst(pfno)
                        ' Slot 0 still sets the three power values below but skips these sKa
                        ' adjustments. Mobility and attack use a tenth of the ability, while
                        ' defense uses the full B_Def(2).
                        If .B_AtcNo > 0 Then
                            sKa(.C_Mobility, pAMst.B_Mob(2) * 0.1)
                            sKa(.C_AttackS, pAMst.B_Att(2) * 0.1)
                            sKa(.C_AttackL, pAMst.B_Att(2) * 0.1)
                            sKa(.C_Defense, pAMst.B_Def(2))
                        End If
                        ' CInt rounds halves to the even value, so 45.5 becomes 46 and 44.5
                        ' becomes 44.
                        .B_ActPow(0) = CInt(.C_Mobility + pAMst.B_Int(2))
                        .B_AttPow(0) = pAMst.B_Int(2) + pAMst.B_Att(2)
                        .B_DecPow(0) = pAMst.B_Com(2) + pAMst.B_Int(2)
                    End With

                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Tallies, per side and ship type, the units that still have ships in fleets 0 to Ret_FLN().
    ''' ZCnt's shape means B_SID must be 0 to 5. Once a type's tally equals its C_Hoyuu(0), any
    ''' further unit of that type is switched to type 3 and given type 3's C_Fleet(0) ships.
    ''' C_Hoyuu(2) then receives the master count minus the tally.
    ''' </summary>
    Public Sub ZansuuCount()
        Dim pFLn As Integer = Ret_FLN()

        Dim ZCnt(1, 5) As Integer
        For iSide As Integer = 0 To 1
            For iFi As Integer = 0 To pFLn
                With ffiFD(iSide, iFi)
                    For iUID As Integer = 0 To 9
                        With .UD(iUID)
                            If .D_Ships(0) > 0 Then
                                If ZCnt(iSide, .B_SID) = SMst1(iSide, .B_SID).C_Hoyuu(0) Then
                                    .B_SID = 3
                                    .D_Ships(0) = SMst1(iSide, 3).C_Fleet(0)
                                End If
                                ' B_SID may have just changed, so the tally passed to sKa is the
                                ' one for the unit's current type.
                                sKa(ZCnt(iSide, .B_SID), 1)
                            End If
                        End With
                    Next
                End With

            Next
        Next

        ' Written for every type, including types with no units, where ZCnt is still 0 and the
        ' result equals C_Hoyuu(0).
        For iSide As Integer = 0 To 1
            For iSID As Integer = 0 To 5
                SMst1(iSide, iSID).C_Hoyuu(2) = SMst1(iSide, iSID).C_Hoyuu(0) - ZCnt(iSide, iSID)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Computes pIP.by and pIP.by2 from the holder's abilities, each measured from a baseline of
    ''' 50. The divisors and weights depend on the side taken from GC.PSide and on post pni. Both
    ''' outputs start at 0 and stay 0 when the UID resolves to no admiral or pni has no case.
    ''' Example, side 0 post 0: B_Man(2) = 70 and B_Int(2) = 80 give tH = 20, tB = 30 and ttolH =
    ''' (10 + 30) / 187.5 * 0.2 ≈ 0.0427.
    ''' </summary>
    Public Sub CalcYousyokuby(ByRef pIP As ImportantPostDat, pni As Integer)
        Dim tcnt As Integer
        Dim rb1, rb2 As Single
        rb1 = 0.0F
        rb2 = rb1
        Dim Side As Integer = GC.PSide

        tcnt = 0
        ' tcnt starts at 0 and is passed to sKa with 1 for each entry of the side's b list held by
        ' the same AdUID; its value selects the factor applied further down.
        For i As Integer = 0 To UBound(IPMst(Side).b)
            If pIP.AdUID = IPMst(Side).b(i).AdUID Then sKa(tcnt, 1)
        Next

        pIP.by = rb1
        pIP.by2 = rb2


        Dim pAi As Long = rAUIDtoAi(pIP.AdUID)
        If pAi = -1 Then
        Else
            Dim tABB(5) As Integer

            tABB(0) = AMst(pAi).B_Com(2)
            tABB(1) = AMst(pAi).B_Man(2)
            tABB(2) = AMst(pAi).B_Int(2)
            tABB(3) = AMst(pAi).B_Mob(2)
            tABB(4) = AMst(pAi).B_Att(2)
            tABB(5) = AMst(pAi).B_Def(2)


            Dim ttolH As Single, ttolB As Single

            ttolH = 0.0F
            ttolB = 0.0F

            Dim tH As Integer, tB As Integer, tH2 As Integer

            tH = 0 : tB = 0 : tH2 = 0

            If Side = 0 Then
                Select Case pni
                    Case 0
                        tH = tABB(1) - 50
                        tB = tABB(2) - 50

                        ttolH = (tH * 0.5 + tB * 1) / 187.5 * 0.2

                    Case 1
                        tH = tABB(0) - 50
                        tB = tABB(1) - 50

                        ttolH = Get_AorB(tH, tB, "big") / 125 * 0.2

                    Case 2
                        tH = tABB(0) - 50
                        tB = tABB(1) - 50
                        tH2 = tABB(2) - 50

                        ttolH = (tH + tB + tH2) / 375 * 0.2

                End Select
            ElseIf Side = 1 Then
                Select Case pni
                    ' Side 1 posts 0 and 1 fill both outputs. ttolH is built from B_Man and B_Int;
                    ' then tH and tB are reused for B_Com and B_Man to build ttolB, both with a
                    ' 0.05 weight.
                    Case 0, 1
                        tH = tABB(1) - 50
                        tB = tABB(2) - 50

                        ttolH = (tH * 0.5 + tB * 1) / 225 * 0.05
                        tH = tABB(0) - 50
                        tB = tABB(1) - 50

                        ttolB = Get_AorB(tH, tB, "big") / 150 * 0.05

                    Case 2
                        tH = tABB(0) - 50
                        tB = tABB(1) - 50
                        tH2 = tABB(2) - 50

                        ttolH = (tH + tB + tH2) / 450 * 0.05

                End Select
            End If

            ' Factors used when tcnt is 2 or 3: 1/2 or 0.33333 for a positive ttolH, and 2 or 3
            ' otherwise, each passed to sJo with ttolH. ttolB is never adjusted.
            Dim tHosei(3) As Single

            tHosei(0) = 1 / 2
            tHosei(1) = 0.33333
            tHosei(2) = 2
            tHosei(3) = 3


            If tcnt = 2 Then
                If ttolH > 0 Then
                    sJo(ttolH, tHosei(0))
                Else
                    sJo(ttolH, tHosei(2))

                End If
            ElseIf tcnt = 3 Then
                If ttolH > 0 Then
                    sJo(ttolH, tHosei(1))
                Else
                    sJo(ttolH, tHosei(3))

                End If
            End If

            ' Rounded to four decimals; Math.Round by default rounds halves to even.
            pIP.by = Math.Round(ttolH, 4)
            pIP.by2 = Math.Round(ttolB, 4)
        End If
    End Sub

    ''' <summary>
    ''' rn starts at 0 and is passed to sKa with 1 for every entry in side pside's b list whose
    ''' AdUID equals pIP.AdUID. With no match it stays 0.
    ''' </summary>
    Public Function retKenmu(ByRef pIP As ImportantPostDat, pside As Integer) As Integer
        Dim rn As Integer = 0

        For i As Integer = 0 To UBound(IPMst(pside).b)
            If pIP.AdUID = IPMst(pside).b(i).AdUID Then sKa(rn, 1)
        Next

        Return rn
    End Function

    ''' <summary>
    ''' Restores a starting state from config slot 0. Map info, A_Yosan, A_BCnt and the timer
    ''' interval are copied into GC, and the stage fields go back to 0. Fleets, ships and icons are
    ''' then reset, and AMstSaiKeisan(-1) runs last.
    ''' </summary>
    Public Sub GameDataAutoReset()

        Dim pConfig As GConfig
        pConfig.Initialize()

        ReadCo(pConfig, 0)


        GC.A_MapInfo = pConfig.A_MapInfo
        GC.A_Yosan = pConfig.A_Yosan

        GC.StageFlg = 0
        GC.SelStage = 0

        ' Copied element by element, so GC.A_BCnt keeps its own array, and pConfig.A_BCnt must be
        ' at least as long.
        For i As Integer = 0 To UBound(GC.A_BCnt)
            GC.A_BCnt(i) = pConfig.A_BCnt(i)
        Next

        ' Mode 2 restores both the FID values and the stored positions and angles of every
        ' allocation entry.
        FleetAlloDReset(2)

        GC.TimerInterval = pConfig.TimerInterval

        KansyuReset()
        ' Mode 0 restores only ship types, ship counts and relative positions; fleet AUID slots
        ' and B_AtcNo are kept.
        FleetKansyutoBakuryouReset(0)

        IconReset()
        SoutyakuIconReset()


        AMstSaiKeisan(-1)

    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards every previous entry and leaves one element before
    ''' CreateAiIcArray rebuilds the list.
    ''' </summary>
    Public Sub IconReset()
        ReDim IcDat(0)

        CreateAiIcArray()

    End Sub

    ''' <summary>
    ''' Clears every IcUID of iconD(0) for each admiral; other iconD entries are untouched.
    ''' </summary>
    Public Sub SoutyakuIconReset()
        'EquipIconUID
        For i As Integer = 0 To UBound(AMst)
            With AMst(i).iconD(0)
                For j As Integer = 0 To UBound(.IcUID)
                    .IcUID(j) = ""

                Next
            End With
        Next

    End Sub


    ''' <summary>
    ''' pflg selects what is restored from saved fleet data 0. Mode 0 restores ship type, count and
    ''' relative position; 1 restores the six AUID slots and each unit's B_AtcNo; 2 does both; any
    ''' other value changes nothing. Fleets 0 to 9 of each side and units 0 to 9 of each fleet are
    ''' covered.
    ''' </summary>
    Public Sub FleetKansyutoBakuryouReset(Optional pflg As Integer = 0)
        Dim ffD(1, 17) As fFleetData
        ffFD_Initialize(ffD)

        ReadffFleetD(0, ffD)
        Dim bakuryou As Boolean

        Dim kansyuto As Boolean

        kansyuto = (pflg = 0 Or pflg = 2)
        bakuryou = (pflg = 1 Or pflg = 2)

        For iSide As Integer = 0 To 1
            For iFi As Integer = 0 To 9
                With ffiFD(iSide, iFi)
                    Dim tFD As fFleetData = ffD(iSide, iFi)
                    If bakuryou Then
                        For i As Integer = 0 To 5
                            .AUID(i) = tFD.AUID(i)
                        Next

                    End If

                    For iFoi As Integer = 0 To 9
                        Dim tUD As UnitData = tFD.UD(iFoi)
                        With .UD(iFoi)

                            If bakuryou Then
                                .B_AtcNo = tUD.B_AtcNo
                            End If
                            If kansyuto Then
                                .B_SID = tUD.B_SID
                                ' Checks the freshly restored B_SID before the ship count is
                                ' copied.
                                Chk_SID_NannaraNext(.B_SID)
                                .D_Ships(0) = tUD.D_Ships(0)
                                .oVec.Vec.relPos.x = tUD.oVec.Vec.relPos.x
                                .oVec.Vec.relPos.y = tUD.oVec.Vec.relPos.y

                            End If

                        End With
                    Next
                End With
            Next
        Next

    End Sub

    ''' <summary>
    ''' Same pflg convention as FleetKansyutoBakuryouReset, applied to allocation data 0. Mode 0
    ''' copies FID; 1 copies the x and y of Now, Midd and Last plus Ang and LAng; 2 copies all. Five
    ''' entries in each of ten fleets per side are covered.
    ''' </summary>
    Public Sub FleetAlloDReset(Optional pflg As Integer = 0)
        Dim fAllD(1, 9) As fAllocateData
        ReadffAlloD(0, fAllD)

        Dim bakuryou As Boolean


        Dim kansyuto As Boolean
        kansyuto = (pflg = 0 Or pflg = 2)
        bakuryou = (pflg = 1 Or pflg = 2)
        For iSide As Integer = 0 To 1
            For iFi As Integer = 0 To 9
                For iFoi As Integer = 0 To 4
                    With ffiAlloD(iSide, iFi).Dat(iFoi)
                        Dim tUD As UnitData = fAllD(iSide, iFi).Dat(iFoi)
                        If kansyuto Then
                            .FID = tUD.FID
                        End If
                        If bakuryou Then
                            .oVec.Vec.Now.x = tUD.oVec.Vec.Now.x
                            .oVec.Vec.Now.y = tUD.oVec.Vec.Now.y

                            .oVec.Vec.Ang = tUD.oVec.Vec.Ang

                            .oVec.Vec.Midd.x = tUD.oVec.Vec.Midd.x
                            .oVec.Vec.Midd.y = tUD.oVec.Vec.Midd.y

                            .oVec.Vec.Last.x = tUD.oVec.Vec.Last.x
                            .oVec.Vec.Last.y = tUD.oVec.Vec.Last.y
                            .oVec.Vec.LAng = tUD.oVec.Vec.LAng
                        End If
                    End With
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reloads the ship master into a local copy and restores only B_CanDo and C_Hoyuu(0) into
    ''' SMst1; C_Hoyuu(2) and every other field keep their current values.
    ''' </summary>
    Public Sub KansyuReset()
        Dim SMst(1, 5) As ShipMst1

        ReadShipMst1(SMst)

        For iSide As Integer = 0 To 1
            For i2 As Integer = 0 To UBound(SMst1, 2)
                SMst1(iSide, i2).B_CanDo = SMst(iSide, i2).B_CanDo
                SMst1(iSide, i2).C_Hoyuu(0) = SMst(iSide, i2).C_Hoyuu(0)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Restores B_CanDo, B_UseCnt, ChkVar, ChkDig, index 1 of B_RankID and C_Credit, D_GrowN,
    ''' D_GMEq, D_IcEqN, D_SSkill and icon UIDs from the saved admiral master, but only for admirals
    ''' on side pSide. aMst1(i) is paired with AMst(i) by position, so both must list admirals in
    ''' the same order, and aMst1 must be at least as long.
    ''' </summary>
    Public Sub TeitokuReset(pSide As Integer)
        Dim aMst1(0) As AdmiralMst
        Dim Kz As Long = 0

        ReadAMst(aMst1, Kz)
        ReadAMst(aMst1, Kz)

        Dim tA As AdmiralMst
        For i As Integer = 0 To UBound(AMst)
            With AMst(i)
                If .A_Side = pSide Then
                    tA = aMst1(i)
                    .B_CanDo = tA.B_CanDo
                    .B_UseCnt = tA.B_UseCnt
                    .ChkVar = tA.ChkVar
                    .ChkDig = tA.ChkDig
                    .B_RankID(1) = tA.B_RankID(1)
                    .C_Credit(1) = tA.C_Credit(1)
                    .D_GrowN = tA.D_GrowN

                    For j As Integer = LBound(.D_GMEq) To UBound(.D_GMEq)
                        .D_GMEq(j) = tA.D_GMEq(j)
                    Next

                    For j As Integer = 0 To UBound(.D_IcEqN)
                        .D_IcEqN(j) = tA.D_IcEqN(j)

                    Next

                    For j As Integer = 0 To UBound(.D_SSkill)
                        .D_SSkill(j) = tA.D_SSkill(j)

                    Next

                    For j As Integer = LBound(.iconD) To UBound(.iconD)
                        With .iconD(j)
                            For j2 As Integer = LBound(.IcUID) To UBound(.IcUID)
                                .IcUID(j2) = tA.iconD(j).IcUID(j2)

                            Next

                        End With
                    Next

                End If

            End With
        Next

        ' Both arrays are rebuilt only after every admiral on side pSide has been restored.
        CreateAUIDArray()
        CreateAiIcArray()

    End Sub

    ''' <summary>
    ''' Moves GC.GTIME to the current clock time while keeping its date, advancing one day when the
    ''' clock has wrapped past midnight. Zero-padded 24-hour "HH:mm:ss" strings compare in time
    ''' order, so a stored 23:50:00 against a clock of 00:10:00 gives ts1 &gt; ts2, and the date
    ''' moves forward by one.
    ''' </summary>
    Public Sub tuduki_ChkAndSet_GTime()
        Dim ts1, ts2 As String

        ts1 = Format(GC.GTIME, "HH:mm:ss")
        ts2 = Format(Now(), "HH:mm:ss")
        ' Rebuilt from formatted text, so CDate has to parse "yyyy/MM/dd HH:mm:ss" under the
        ' current culture.
        GC.GTIME = CDate(Format(GC.GTIME, "yyyy/MM/dd") + " " + Format(Now(), "HH:mm:ss"))

        If ts1 > ts2 Then
            GC.GTIME = DateAdd("d", 1, GC.GTIME)

        End If

    End Sub


    ''' <summary>
    ''' Removes admiral pAi's UID from every post on its own side and from the six AUID slots of
    ''' every fleet of both sides; tFi walks the sides and tFoI the fleets.
    ''' </summary>
    Public Sub ChkandKainin_StaffAndYousyoku(pAi As Long)

        Dim tIPn As Integer, tFi As Integer, tFoI As Integer, tKan As Integer

        With AMst(pAi)
            For tIPn = 0 To UBound(IPMst(.A_Side).b)
                If IPMst(.A_Side).b(tIPn).AdUID = .A_UniID Then
                    IPMst(.A_Side).b(tIPn).AdUID = ""
                End If
            Next

            For tFi = 0 To 1
                For tFoI = 0 To UBound(ffiFD, 2)
                    For tKan = 0 To 5
                        If ffiFD(tFi, tFoI).AUID(tKan) = .A_UniID Then
                            ffiFD(tFi, tFoI).AUID(tKan) = ""
                            ' When slot 1 or 2 is emptied, all ten units of that fleet go back to
                            ' B_AtcNo 0, including units that pointed at the other slot, so
                            ' CalcFleetPow no longer indexes the emptied slot.
                            If tKan = 1 Or tKan = 2 Then
                                For i As Integer = 0 To 9
                                    ffiFD(tFi, tFoI).UD(i).B_AtcNo = 0
                                Next

                            End If
                        End If
                    Next


                Next
            Next
        End With


    End Sub

    ''' <summary>
    ''' Removes UIDs that no longer resolve through rAUIDtoAi (result -1) from the posts of all
    ''' sides and from fleet slots, applying the same B_AtcNo reset as
    ''' ChkandKainin_StaffAndYousyoku. Empty entries are skipped without a lookup.
    ''' </summary>
    Public Sub ChkandKainin_StaffAndYousyokuAtc2()
        Dim tAi As Long

        For tIPn As Integer = 0 To UBound(IPMst)
            For tInIP As Integer = 0 To UBound(IPMst(tIPn).b)
                If Not (IPMst(tIPn).b(tInIP).AdUID = "") Then
                    tAi = rAUIDtoAi(IPMst(tIPn).b(tInIP).AdUID)
                    If tAi = -1 Then IPMst(tIPn).b(tInIP).AdUID = ""
                End If
            Next
        Next

        For tFi As Integer = 0 To 1
            For tFoI As Integer = 0 To UBound(ffiFD, 2)
                For tKan As Integer = 0 To 5
                    If Not (ffiFD(tFi, tFoI).AUID(tKan) = "") Then
                        tAi = rAUIDtoAi(ffiFD(tFi, tFoI).AUID(tKan))
                        If tAi = -1 Then
                            ffiFD(tFi, tFoI).AUID(tKan) = ""
                            If tKan = 1 Or tKan = 2 Then
                                For i As Integer = 0 To 9
                                    ffiFD(tFi, tFoI).UD(i).B_AtcNo = 0

                                Next
                            End If

                        End If
                    End If
                Next
            Next
        Next

    End Sub


End Module
