''' <summary>
''' Runs one tick of a real-time battle between two sides. A00_bTimer_ActiveCount counts down
''' timers, lets automatic groups plan moves, turns and moves units, advances missiles and
''' asteroids, picks attacks, resolves collisions and beam hits, refreshes the display at intervals,
''' repairs ships, and finally checks whether either side's first unit has been wiped out. Beam,
''' missile and explosion slots in beD, MisD and bomD are reused: AniID = -1 marks a free slot, and
''' the NewAdd routines fill the first free one they find. Collision pairs in ColiArD name KoAr
''' slots whose oID (0 unit, 1 asteroid, 2 missile) and uID point into UD, AstD or MisD, and the
''' dispatchers route each pair to the handler written for that combination of kinds. Many
''' module-level fields (pr_, serRan, R2D_ and others) are scratch storage shared between routines,
''' so their values only mean something right after the routine that wrote them.
''' </summary>
Module m_MoveAc

    Public clNML As Integer
    ''' <summary>
    ''' Scratch values written by UnitAtoBAttackSerch for the current shooter and target pair: the
    ''' distance, the bearing and the chosen range band.
    ''' </summary>
    Dim serKyori As Single, serAng As Single, serRID As Integer
    ''' <summary>
    ''' Set for the whole of A00_bTimer_ActiveCount, so a timer tick that arrives while a tick is
    ''' still running returns at once instead of interleaving with it.
    ''' </summary>
    Public KuriFlg As Boolean
    ''' <summary>
    ''' The pr_ fields below are scratch storage that the routines here fill before they read them,
    ''' instead of using locals.
    ''' </summary>
    Dim pr_bU As UnitData, pr_mU As UnitData
    Dim pr_I As Integer, pr_N As Integer
    Dim pr_E_Pos As vXyz, pr_E_Ang As Single
    Dim pr_T_Pos As vXyz, pr_T_Ang As Single
    Dim pr_K_Pos As vXyz, pr_K_Ang As Single, pr_K_Kyori As Single, pr_K_plAng As Single
    Dim pr_per() As persentArr
    Dim pr_CKE_U As UnitData, pr_CKE_ToBe As Single
    Dim pr_j As Integer
    Dim pr_Bj As Integer, pr_Bcnt As Integer, pr_BI As Integer, pr_Bby As Single, pr_BmAng As Single, pr_BFi As Integer, pr_BeFi As Integer
    Dim pr_ret As Single
    Dim pr_Ua As UnitData, pr_Ub As UnitData
    Dim pr_Asta As ObjVec, pr_Astb As ObjVec
    Dim pr_Misa As MissileData, pr_Misb As MissileData
    Dim pr_ParaKyori As Single, pr_Mode As Integer
    ''' <summary>
    ''' Scratch for UnitAttackSerch: the shooter being considered, the candidate enemy, and the
    ''' enemy side's shuffled list.
    ''' </summary>
    Dim UAS_iU As UnitData, UAS_jU As UnitData, UAS_UR As RndInt
    ''' <summary>
    ''' Scratch for CalcColPos_2DCircleRay_Bef: the segment vector, its length, and the entry and
    ''' exit points from the solver.
    ''' </summary>
    Dim CCP_Vxy As vXyz, CCP_rP1 As vXyz, CCP_rP2 As vXyz, CCP_r As Single
    ''' <summary>
    ''' Tallies of which branch EnkyoriIdou took, using indices 0 to 3.
    ''' </summary>
    Dim pcnt(4) As Long

    ''' <summary>
    ''' Puts a beam from unit pUDID, running from pXy to pXy2, into the first free beD slot; if
    ''' every slot is busy the shot is dropped. The hit count grows with the firing unit's ships: 30
    ''' ships give cnt = 30 × 0.1 + 1 = 4, and BeamColliSyori rolls hits for 0 to 4, five in all.
    ''' </summary>
    Public Sub BeamNewAdd(ByVal pUDID As Integer, ByVal pBN As Integer, ByVal pXy As vXyz, ByVal pXy2 As vXyz)
        pr_bU = UD(pUDID)
        For i = 0 To UBound(beD)
            With beD(i)
                If (.AniID = -1) Then
                    .stUi = pUDID
                    .AniID = pBN
                    .Pos = pXy
                    .Pos2 = pXy2
                    .Side = pr_bU.A_Side
                    .Ui = pUDID

                    ' ColliJudge only tests beams whose ene is above 0. BeamColliSyori and
                    ' BeamColliAstSyori set it back to 0 once the beam has landed.
                    .ene = pr_bU.C_AttackL * 1
                    .cnt = (pr_bU.D_Ships(1) * 0.1) + 1

                    Exit For
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Launches a missile from unit pi along pAng into the first free MisD slot, but only when
    ''' rTrue(0.75) returns False. The graphic index pr_I is drawn once before the slot search. The
    ''' slot index i also marks KoAr(MisStI + i) so that the collision list picks the missile up;
    ''' its uID points back to MisD(i).
    ''' </summary>
    Public Sub MissileNewAdd(ByVal pi As Integer, ByVal pAng As Single)
        If rTrue(0.75) Then Exit Sub
        pr_I = rRndCI(UBound(GMis, 2), 0)

        For i = 0 To UBound(MisD)
            With MisD(i)
                If (.AniID = -1) Then
                    pr_mU = UD(pi)
                    .MiID = pr_I
                    .Side = pr_mU.A_Side
                    .Ui = pi

                    .Att = pr_mU.C_AttackS * 1
                    ' There is no +1 here as there is for beams. For example, 40 ships give 2, and
                    ' MisColli_2 then rolls hits for 0 to 2, three in all.
                    .cnt = (pr_mU.D_Ships(1) * 0.05)


                    .oVec.Vec.Now = UD(pi).oVec.Vec.Now
                    .oVec.Vec.Ang = pAng

                    ' OtherMove adds Accel to Speed each tick until MaxSpeed, giving 1, 1.3, 1.6
                    ' and so on. It reaches 20 after about 64 ticks.
                    .oVec.Vec.Speed = 1
                    .oVec.Vec.Accel = 0.3
                    .oVec.Vec.MaxSpeed = 20
                    ' The collision radius is half the sprite height for the missile's side and
                    ' graphic. Gr uses the same value.
                    .oVec.Vec.r = GMis(pr_mU.A_Side, pr_I).Height * 0.5
                    .oVec.Vec.Gr = .oVec.Vec.r
                    ' Any AniID other than -1 marks the slot as live for OtherMove. MisColli_2 and
                    ' MisColliAst_2 set it back to -1.
                    .AniID = 100

                    KoAr(MisStI + i).rflg = True
                    KoAr(MisStI + i).uID = i

                    Exit For
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Adds explosion animation pBN near pXY, offset on each axis by plumiRndCI(3), in the first
    ''' free bomD slot. When pBN is 0 the call returns early; when pBN is negative the loop finds no
    ''' slot it may use. Only a positive pID can trigger the rTrue(0.05) sound.
    ''' </summary>
    Public Sub BombNewAdd(ByVal pID As Integer, ByVal pBN As Integer, ByVal pXY As vXyz)
        If pBN = 0 Then Exit Sub
        If pID > 0 And rTrue(0.05) Then BombSound()
        For i = 0 To UBound(bomD)
            With bomD(i)
                If (.AniID = -1) And (pBN > -1) Then
                    .BomID = pID
                    .AniID = pBN
                    .Pos.x = pXY.x + plumiRndCI(3)
                    .Pos.y = pXY.y + plumiRndCI(3)
                    Exit For
                End If
            End With
        Next
    End Sub

    Public Sub KinSound(Optional pn As Integer = -1)
        KinBomSound("se90", 2, pn)
    End Sub
    Public Sub BombSound(Optional pn As Integer = -1)
        KinBomSound("sebo", 5, pn)
    End Sub
    Public Sub BeamSound(Optional pn As Integer = -1)
        KinBomSound("se220", 1, pn)
    End Sub
    ''' <summary>
    ''' Plays a sound whose name is the prefix followed by a number as text. The number is pn when
    ''' one is given, otherwise rRndCI(pRndN, 0). For example, "se90" with 1 gives "se901".
    ''' </summary>
    Public Sub KinBomSound(pStr As String, pRndN As Integer, Optional pn As Integer = -1)
        pr_N = pn
        If pn < 0 Then pr_N = rRndCI(pRndN, 0)
        SePlayBef_Bef(pStr & pr_N, 16)
    End Sub


    ''' <summary>
    ''' Advances the tick counter and wraps it with Mod TimCntInterval, so with an interval of 50 it
    ''' runs 0 to 49. Each tick also moves the battle clock BNowTime on by 10 seconds.
    ''' </summary>
    Public Sub PlusCount()
        sKa(GC.IntCnt, 1)
        GC.IntCnt = GC.IntCnt Mod GC.TimCntInterval
        GC.BNowTime = DateAdd(DateInterval.Second, 10, GC.BNowTime)
    End Sub

    ''' <summary>
    ''' Recomputes E_EneBeyFlg at the start of every tick. A unit gets True only if it and the first
    ''' unit of its A_rFNo group both still have ships. UnitAttackSerch later clears the flag on
    ''' units found in an enemy's range, and KaifukuSyori needs it True before it repairs.
    ''' </summary>
    Private Sub E_flgSyokika()
        Dim ey As Long
        For i = 0 To UBound(UD)
            ey = UCoi0(UD(i).A_rFNo).st
            UD(i).E_EneBeyFlg = False
            If (UD(i).D_Ships(1) > 0) And (UD(ey).D_Ships(1) > 0) Then UD(i).E_EneBeyFlg = True
        Next
    End Sub

    ''' <summary>
    ''' Counts the long-range plans that EnkyoriIdou has completed.
    ''' </summary>
    Dim Acnt As Long
    ''' <summary>
    ''' One battle tick. PlusSomePoint lowers the countdowns before AutoMoveSerch and
    ''' UnitAttackSerch read them. Movement runs before the attack search and collisions, so both
    ''' work on this tick's positions. SyuusenChk comes last because GameSet disposes the battle
    ''' form that the earlier steps use.
    ''' </summary>
    Public Sub A00_bTimer_ActiveCount()
        If KuriFlg Then Exit Sub
        KuriFlg = True
        PlusCount()
        PlusSomePoint()
        E_flgSyokika()

        AutoMoveSerch()
        UnitMoveTurn()
        OtherMove()

        UnitAttackSerch()
        ColliJudge()

        ' Rebuilds UDRnd, the shuffled per-side lists of units that still have ships.
        ' UnitAttackSerch and the beam pass in ColliJudge walk these lists.
        If reTiming(1000) Then UDRndSyokika()
        ' The display only refreshes while the paVs panel is visible. GameSet hides that panel
        ' when the battle ends.
        If reInterval(10) And My.Forms.f_20Battle.paVs.Visible Then My.Forms.f_20Battle.DispData()
        If reInterval(1) And My.Forms.f_20Battle.paVs.Visible Then My.Forms.f_20Battle.DispTime()

        If reInterval(1000) Then CountAllShips()

        If reInterval(300) Then KaifukuSyori()

        My.Forms.f_20Battle.comGifDispBef()

        SyuusenChk()

        KuriFlg = False
    End Sub
    ''' <summary>
    ''' Repairs at most one ship per unit per call. The unit needs ships left, its E_EneBeyFlg set
    ''' for this tick, E_LastPFlg (which UMove0 sets when the unit sits at its final point), and a
    ''' positive E_RepCnt. The damage handlers add repair credits when a lost ship passes
    ''' rTrue(E_KaifukuPer).
    ''' </summary>
    Public Sub KaifukuSyori()
        Dim ei As Integer
        For i = 0 To UBound(UD)
            If UD(i).D_Ships(1) > 0 Then
                If (UD(i).E_EneBeyFlg) And (UD(i).E_LastPFlg) And (UD(i).E_RepCnt > 0) Then
                    ' Repairs one random sDat entry, which may be an entry whose plat1 is already
                    ' 0, and spends one credit.
                    ei = rRnd(UBound(UD(i).sDat), 0)
                    sKa(UD(i).sDat(ei).plat1, 1)
                    sKa(UD(i).E_RepCnt, -1)
                    If rTrue(0.2) Then se_Pirin()
                End If
            End If
        Next
    End Sub

    Public Sub Debug_No10()

    End Sub

    ''' <summary>
    ''' Each side loses when its first unit has no ships. The player's side (GC.PSide) losing gives
    ''' VicFlg 2 (defeat), the other side losing gives 0 (victory). The timer is stopped before
    ''' GameSet so no further tick starts, and the battle ends only once.
    ''' </summary>
    Public Sub SyuusenChk()
        For i = 0 To 1
            If UD(UDst(i).st).D_Ships(1) = 0 Then
                ' VicLosMsg shows the victory text for VicFlg 0 and the defeat text for 2.
                VicFlg = IIf(i = GC.PSide, 2, 0)
                My.Forms.f_20Battle.bTimer.Enabled = False
                GameSet()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ends the battle: stops the music, shows the result, hides both panels, disposes the battle
    ''' form and f_22MMap, then calls f_39Show. SyuusenChk disables bTimer before calling this
    ''' routine, so no later tick reaches the disposed form.
    ''' </summary>
    Public Sub GameSet()
        MuStop()
        VicLosMsg()
        VicLosSpeech()
        My.Forms.f_20Battle.paVs.Visible = False
        My.Forms.f_20Battle.paCom.Visible = False
        My.Forms.f_20Battle.Dispose()
        f_22MMap.Dispose()

        f_49EnFlg = 0
        Call f_39Show()
    End Sub

    ''' <summary>
    ''' Chooses the message by VicFlg: 0 and 1 share the victory text, 2 and 3 share the defeat
    ''' text. The message is then handed to Show_fMsg.
    ''' </summary>
    Public Sub VicLosMsg()
        Dim str As String
        Select Case VicFlg
            Case 0, 1
                str = "敵旗艦戦隊の撃沈を確認。" & NL(1) & "わが軍の勝利です。"
            Case 2, 3
                str = "旗艦戦隊が撃破されました。これ以上の戦闘継続は不可能です。" & NL(1) & "わが軍の敗北です。"
        End Select
        Show_fMsg(str, 0, 0, -1, -1, "001", 0, "", 1, "")
    End Sub
    Public Sub VicLosSpeech()
    End Sub

    ''' <summary>
    ''' Returns the UCoi0 index of the group whose first unit is nearest to group pi's first unit,
    ''' on the side chosen by pEPFlg. A value of 1 searches the other side, and any other value
    ''' searches pi's own side. pEPFlg = 0 also skips groups with pi's A_FNo, which includes pi
    ''' itself. If no group is nearer than 10000, the result is the default 0.
    ''' </summary>
    Public Function RetKinkyoriTargetSerch(pi As Integer, Optional pEPFlg As Integer = 1) As Integer
        Dim ey As Integer = 10000
        Dim ek As Integer
        Dim piun As UnitData = UD(UCoi0(pi).st)
        Dim side As Integer = pEPFlg, fno As Integer
        side = piun.A_Side
        If pEPFlg = 1 Then side = 1 - piun.A_Side
        fno = piun.A_FNo

        For i = 0 To UBound(UCoi0)
            With UD(UCoi0(i).st)
                If .A_Side = side Then
                    If (pEPFlg = 0) And (fno = .A_FNo) Then GoTo Konk
                    xy1_2toKyoriNomi(piun.oVec.Vec.Now, .oVec.Vec.Now, ek)
                    If ey > ek Then
                        ey = ek
                        RetKinkyoriTargetSerch = i
                    End If
                End If
            End With
Konk:
        Next
    End Function

    ''' <summary>
    ''' Picks a long-range target group for group pi by scoring every other group from hairet and
    ''' returning the best score. The row lcnt depends on the health of pi's first unit. The column
    ''' is kind + flg + eF, where kind is 1 for friendly groups and 5 for enemy groups. Group pi
    ''' itself scores 0.
    ''' </summary>
    Public Function retLongTargetSerch(pi As Integer) As Integer
        Dim kind As Integer = -1
        Dim pCol, bCol As Long
        Dim lcnt As Integer
        Dim flg As Integer
        Dim hirettu As Single
        Dim eF As Integer
        Dim ky As Integer

        ' Scores by [row, column]. Friendly groups use columns 0 and 1, enemy groups use columns 2
        ' to 5. A higher score is preferred.
        Dim hairet(1, 5)
        hairet(0, 0) = 5
        hairet(0, 1) = 2
        hairet(0, 2) = 0
        hairet(0, 3) = 1
        hairet(0, 4) = 3
        hairet(0, 5) = 4

        hairet(1, 0) = 4
        hairet(1, 1) = 5
        hairet(1, 2) = 0
        hairet(1, 3) = 1
        hairet(1, 4) = 2
        hairet(1, 5) = 3

        Dim tCnt As Integer = UBound(FD)
        Dim End1(tCnt) As sArray
        Dim End2(tCnt) As sArray
        Dim End3(tCnt) As sArray

        Dim pUn As UnitData = UD(UCoi0(pi).st)
        With pUn
            ' CInt(True) is -1 in VB, so the row is 0 while the unit has more than half its ships
            ' and 1 at half or below. For example, 12 of 20 ships (0.6) gives row 0.
            lcnt = 1 + CInt(.D_Ships(1) / .D_Ships(0) > 0.5)

            For i = 0 To tCnt
                End2(i).n = i
                ' End2 holds each group's distance from pi's first unit. Entry pi keeps Value 0
                ' and so sorts among the nearest.
                If i <> pi Then xy1_2toKyoriNomi(UD(UCoi0(pi).st).oVec.Vec.Now, UD(UCoi0(i).st).oVec.Vec.Now, End2(i).Value)
            Next
            BSort(End2, True)
            For i = 0 To tCnt
                End3(i).n = i
                End3(i).Value = End2(i).n
            Next
            ' The second sort, on End3.Value (group indices), inverts the rank table. Afterwards
            ' End3(i).n is the place group i held in End2's distance order.
            BSort(End3, True)

            ' The midpoint rank. With 11 groups UBound is 10 and hirettu is 5, so groups ranked 6
            ' to 10 count as far.
            hirettu = UBound(End3) * 0.5

            ky = 0

            For i = 0 To tCnt
                ky = 0
                If i <> pi Then
                    With UD(UCoi0(i).st)
                        flg = 0
                        If .A_Side = pUn.A_Side Then
                            kind = 1
                            bCol = FlShips(.A_Side, .A_FNo, 1)
                            pCol = FlShips(.A_Side, .A_FNo, 0)
                            ' For a friendly group, eF is -1 when that group has under half its
                            ' ships left, giving column 0 instead of 1. In row 0 that lifts the
                            ' score from 2 to 5, so a healthy group moves toward a weakened
                            ' friend.
                            eF = CInt(bCol / pCol < 0.5)
                        Else
                            kind = 5
                            bCol = FlShips(pUn.A_Side, pUn.A_FNo, 1)
                            pCol = FlShips(.A_Side, .A_FNo, 1)
                            ' flg is -2 when pi's own group has fewer ships than this enemy group.
                            flg = CInt(bCol < pCol) * 2
                            ' eF is -1 for an enemy group in the far half of the distance order.
                            eF = CInt(End3(i).n > hirettu)
                        End If
                        ' Example of an enemy lookup. An enemy that is weaker or equal and near
                        ' uses column 5, scoring 4 in row 0 and 3 in row 1. One that is stronger
                        ' and far uses 5 - 2 - 1 = 2, scoring 0 in both rows.
                        ky = hairet(lcnt, kind + flg + eF)
                    End With
                End If
                End1(i).n = i
                End1(i).Value = ky
            Next
            ' End1 is sorted with False, the opposite order to the distance sorts, and End1(0).n
            ' is returned as the chosen group.
            BSort(End1, False)

            retLongTargetSerch = End1(0).n
        End With
    End Function

    ''' <summary>
    ''' Bends the unit's midpoint Midd sideways. It takes the bearing and distance from Now to Midd,
    ''' scales the distance by rRnd(0.2, 0.9), and turns the bearing by plumiRnd(60) pushed 30
    ''' further from zero by its own sign (20 becomes 50, -10 becomes -40, 0 stays 0). The new point
    ''' is measured from the old Midd.
    ''' </summary>
    Private Sub enkyoriUkai(pUi As Long)
        Dim pun As UnitData = UD(pUi)
        Dim PP As vXyz = pun.oVec.Vec.Midd
        Dim mAng As Single
        Dim ran As Single
        xy1_2toAngle_Pos(pun.oVec.Vec.Now, PP, mAng, ran)

        ran = rRnd(0.2, 0.9) * ran
        Dim KakD As Integer = plumiRnd(60)
        Dim fug As Integer = Math.Sign(KakD)
        sKa(KakD, fug * 30)

        mAng = AngKaitenIn360(mAng, KakD)
        Dim VV As vXyz = fKaPos(PP, fJoPos(Dxy(mAng), ran), 1)
        UD(pUi).oVec.Vec.Midd = VV
        InPosEnInPos(VV, B_MapArea, 0, 1)
    End Sub

    ''' <summary>
    ''' Long-range plan for group pi, used when AutoMoveSerch finds no enemy close enough. When
    ''' rTrue(Fl_Int) passes, it chooses a target group, sets Last to a random point 0.9 × C_RangN
    ''' from the target's first unit, puts Midd halfway between Now and Last, may bend Midd, and
    ''' sets the final heading LAng. B_DecPow(1) is refilled to B_DecPMax either way, which restarts
    ''' the countdown in AutoMoveSerch.
    ''' </summary>
    Public Sub EnkyoriIdou(pi As Integer)

        Dim fl As FleetData = FD(pi)
        Dim pUi As Long = UCoi0(pi).st
        With UD(pUi)
            If rTrue(fl.Fl_Int) Then
                .B_TarID = retLongTargetSerch(pi)

                pr_T_Pos = UD(UCoi0(.B_TarID).st).oVec.Vec.Now
                pr_T_Ang = UD(UCoi0(.B_TarID).st).oVec.Vec.LAng
                Dim VV As vXyz = fKaPos(pr_T_Pos, fJoPos(Dxy(rRndCI(360, 0)), (C_RangN * 0.9)), 1)

                .oVec.Vec.Last = VV
                .oVec.Vec.Midd = fJoPos(fKaPos(.oVec.Vec.Now, .oVec.Vec.Last, 1), 0.5)

                ' Four outcomes, tallied in pcnt: Midd kept (0), bent after rTrue(Fl_Int) (1),
                ' bent on a plain coin toss (2), or kept (3).
                If rTrue(fl.Fl_Bel) Then
                    .oVec.Vec.Midd = .oVec.Vec.Midd
                    sKa(pcnt(0), 1)
                ElseIf rTrue(fl.Fl_Int) Then
                    enkyoriUkai(pUi)
                    sKa(pcnt(1), 1)
                ElseIf rTrue(0.5) Then
                    enkyoriUkai(pUi)
                    sKa(pcnt(2), 1)
                Else
                    .oVec.Vec.Midd = .oVec.Vec.Midd
                    sKa(pcnt(3), 1)
                End If
                sKa(Acnt, 1)
                Dim mAng As Single
                ' A friendly target's heading is copied, so groups line up with their ally. An
                ' enemy target is faced from Last. FD is indexed here by the same group index that
                ' retLongTargetSerch returned.
                If .A_Side = FD(.B_TarID).A_Side Then
                    mAng = UD(UCoi0(.B_TarID).st).oVec.Vec.LAng
                Else
                    xy1_2toAngleNomi_Pos(.oVec.Vec.Last, UD(UCoi0(.B_TarID).st).oVec.Vec.Now, mAng)
                End If
                .oVec.Vec.LAng = mAng

                ' The test value is Fl_Int scaled by 1.5, so Fl_Int 0.4 tests 0.6. If it passes,
                ' EnkyoriJinkeiHenkou may change the formation, and it refreshes the route when it
                ' does. Otherwise SetRoutData refreshes the route for the new waypoints.
                If rTrue(fl.Fl_Int * 1.5) Then EnkyoriJinkeiHenkou(pi) Else My.Forms.f_20Battle.SetRoutData(pi)
            End If
            .B_DecPow(1) = GC.B_DecPMax
        End With


    End Sub

    ''' <summary>
    ''' Finds the enemy group whose first unit is nearest to group pFi's first unit. It scans group
    ''' indices FDst(EFi).st through st + cnt inclusive, and returns the index in rEi and the
    ''' distance in rBe. The enemy side 1 - A_Side is used directly as the FDst index. If nothing is
    ''' nearer than 20000, rEi is -1 and rBe is 20000.
    ''' </summary>
    Public Sub SaitikaEneI(pFi As Integer, ByRef rEi As Integer, ByRef rBe As Single)
        Dim EFi As Integer = 1 - FD(pFi).A_Side
        Dim st As Integer = FDst(EFi).st
        Dim ed As Integer = st + FDst(EFi).cnt
        Dim Beyo As Single = 20000
        Dim ToBe As Single
        Dim pun As UnitData = UD(UCoi0(pFi).st)
        Dim EindexC As Integer = -1
        Dim fun As UnitData

        For i = st To ed
            fun = UD(UCoi0(i).st)
            xy1_2toKyoriNomi(pun.oVec.Vec.Now, fun.oVec.Vec.Now, ToBe)
            If Beyo > ToBe Then
                EindexC = i
                Beyo = ToBe
            End If
        Next

        rEi = EindexC
        rBe = Beyo
    End Sub

    ''' <summary>
    ''' Chooses a formation by the distance to the nearest enemy group. Beyond 5 × C_RangN it draws
    ''' from list 0, weighted by Fl_Int. From 1.5 up to 5 × C_RangN it draws from list 1 (Fl_Bel) or
    ''' list 2 (Fl_Int, switched to 1 when rTrue(Fl_Bel) passes). Closer than 1.5 × C_RangN the
    ''' formation is left alone.
    ''' </summary>
    Public Sub EnkyoriJinkeiHenkou(pFi)
        Dim ToBe As Single '相手との距離
        Dim ei As Integer '一番近い敵のi
        SaitikaEneI(pFi, ei, ToBe)
        Dim fei As Integer = -1
        Dim cnt As Long
        Dim mahw As Single
        If ToBe > C_RangN * 5 Then
            mahw = fRound(FD(pFi).Fl_Int * 10, 0)
            fei = 0
        ElseIf ToBe >= C_RangN * 1.5 Then
            If rTrue("0.5") Then
                mahw = fRound(FD(pFi).Fl_Bel * 10, 0)
                fei = 1
            Else
                mahw = fRound(FD(pFi).Fl_Int * 10, 0)
                fei = 2
                If rTrue(FD(pFi).Fl_Bel) Then
                    mahw = fRound(FD(pFi).Fl_Bel * 10, 0)
                    fei = 1
                End If
            End If
        Else
            Exit Sub
        End If
        If fei = -1 Then Exit Sub
        cnt = UBound(SortJ(fei).Sort)
        ' mahw is the chosen value × 10 rounded, for example Fl_Int 0.42 gives 4. A larger mahw
        ' makes cnt \ mahw smaller, so the draw leans toward low formation indices.
        If mahw = 0 Then mahw = 1
        ' With cnt 20 and mahw 4, cnt \ mahw is 5, and a random amount up to 4 is taken from it
        ' before drawing (a bound below 0 is taken as 0). The result is clamped to 0..cnt.
        Dim ran As Long = rRndCI(Math.Max(cnt \ mahw - rRndCI(mahw, 0), 0), 0)
        rMinMax(ran, 0, cnt)
        JinkeiHenkou(pFi, ran)
    End Sub
    ''' <summary>COM艦隊の陣形変更 f_20Battle.dispJinBefと同じ　pJiはjDataのindex</summary>
    Public Sub JinkeiHenkou(pFi As Integer, pJi As Long)
        Dim st As Integer = UCoi0(pFi).st
        ' Unit st is the group's first unit, and st + cnt is the last unit visited. Each unit
        ' takes its relPos from the formation's B_Pos by its offset from st.
        For u = st To st + UCoi0(pFi).cnt
            With UD(u)
                .oVec.Vec.relPos = jData(pJi).B_Pos(u - st)
                ' Every unit except the first has its Last rebuilt by JinSet from the first unit's
                ' Vec, Last and LAng. The first unit keeps its own Last.
                If u <> st Then JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, .oVec.Vec, UD(st).oVec.Vec.LAng, .oVec.Vec.Last, 1.5F)
                ' mAng then points each unit from Now toward its Last, ready for UMove0.
                xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.Last, .oVec.Vec.mAng)
            End With
        Next
        My.Forms.f_20Battle.SetRoutData(pFi)
    End Sub
    Dim pr_Mikata As Long, pr_Teki As Long
    ''' <summary>
    ''' Sums FlShips(...,1) over every group whose first unit lies within 2 × C_RangN of group pFi's
    ''' first unit. Same-side groups go into pr_Mikata and the rest into pr_Teki. Group pFi is at
    ''' distance 0 from itself, so it counts toward pr_Mikata. The totals stay in the fields for
    ''' KinkyoriIdou to read.
    ''' </summary>
    Public Sub TekimikataCount(pFi As Integer)
        Dim beyo As Single
        pr_Mikata = 0
        pr_Teki = 0
        Dim pUn As UnitData = UD(UCoi0(pFi).st)
        For i = 0 To UBound(FD)
            With UD(UCoi0(i).st)
                xy1_2toKyoriNomi(pUn.oVec.Vec.Now, .oVec.Vec.Now, beyo)
                If beyo < (C_RangN * 2) Then
                    If .A_Side = pUn.A_Side Then
                        sKa(pr_Mikata, FlShips(.A_Side, .A_FNo, 1))
                    Else
                        sKa(pr_Teki, FlShips(.A_Side, .A_FNo, 1))
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Base weights for the nine moves, indexed by the C_D_ constants, before KinkyoriIdou adds
    ''' bonuses. They total 0.9. They need not total 1, because the draw covers their sum.
    ''' </summary>
    Public Sub ResetDousaPts(ByRef pPts As Single())
        pPts(0) = 0.1
        pPts(1) = 0.15
        pPts(2) = 0.1
        pPts(3) = 0.15
        pPts(4) = 0.15

        pPts(5) = 0.1

        pPts(6) = 0.05
        pPts(7) = 0.05
        pPts(8) = 0.05
    End Sub

    ''' <summary>
    ''' Adds rRnd(0.1, 0) to each weight, so every move gets a further random share.
    ''' </summary>
    Public Sub randomDousa(ByRef pPts As Single())
        For i = 0 To UBound(pPts)
            sKa(pPts(i), rRnd(0.1, 0))
        Next
    End Sub

    ''' <summary>
    ''' Weighted pick. The weights are laid end to end as ranges [st, ed] in pr_per, and
    ''' pr_per(0).st stays 0 from the ReDim. A point ken is drawn from rRnd(tPer, 0), and the first
    ''' range that contains it wins. For example, weights 0.2, 0.5 and 0.3 give ranges 0–0.2,
    ''' 0.2–0.7 and 0.7–1.0, so ken = 0.45 returns 1. A point on a shared edge goes to the lower
    ''' index.
    ''' </summary>
    Public Function ret_HairetunonakakaraIDSyutoku(ByVal pPts As Single()) As Integer
        ReDim pr_per(UBound(pPts))
        Dim ken As Single, tPer As Single
        For i = 0 To UBound(pPts)
            sKa(tPer, pPts(i))
        Next
        pr_per(0).ed = pPts(0)
        For i = 1 To UBound(pPts)
            With pr_per(i)
                .st = pr_per(i - 1).ed
                .ed = .st + pPts(i)
            End With
        Next
        ken = rRnd(tPer, 0)
        For i = 0 To UBound(pPts)
            If (pr_per(i).st <= ken) And (ken <= pr_per(i).ed) Then
                ret_HairetunonakakaraIDSyutoku = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Move weights shared by KinkyoriIdou and the helpers it passes them to, indexed by the C_D_
    ''' constants.
    ''' </summary>
    Dim Dousa(8) As Single
    ''' <summary>
    ''' Close-range plan for group pFi against enemy group pEFi. It weighs the nine moves by nearby
    ''' ship counts, its own and its side's losses, and the Fl_IntS and Fl_Bel values. It then draws
    ''' one move, may change formation, and turns the move into a new Last, Midd and LAng relative
    ''' to the enemy's first unit. When something changed, it also refreshes the route, logs the
    ''' choice at the top of lSpec, and sets a longer wait before the next decision.
    ''' </summary>
    Public Sub KinkyoriIdou(pFi As Integer, pEFi As Integer)
        TekimikataCount(pFi)
        Dim kolI As Integer = 0
        ResetDousaPts(Dousa)

        Dim csu As Single
        ' For example, 10 friendly ships against 31 enemy ships passes this test, because 31 > 30.
        If pr_Teki > (pr_Mikata * 3) Then '敵のほうが3倍の
            sKa(Dousa(C_D_Usiro), 0.05)
            sKa(Dousa(C_D_Usiro2), 0.05)
            sKa(Dousa(C_D_Tettai), 0.03)
        End If
        csu = FD(pFi).Fl_IntS

        If (pr_Teki > (pr_Mikata * 2)) And rTrue(csu) Then
            sKa(Dousa(C_D_Usiro), 0.05)
            sKa(Dousa(C_D_Usiro2), 0.05)
            sKa(Dousa(C_D_Tettai), 0.05)
        End If

        Dim pUn As UnitData = UD(UCoi0(pFi).st)
        With pUn
            Dim swid As Long = FlShips(.A_Side, .A_FNo, 0)
            Dim sdat As Long = FlShips(.A_Side, .A_FNo, 1)
            ' The backward moves gain weight if either the group's first unit or the whole group
            ' is under 40% strength. For example, 11 of 30 ships is 0.367.
            If (0.4 > (.D_Ships(1) / .D_Ships(0))) Or (0.4 > (sdat / swid)) Then
                sKa(Dousa(C_D_Usiro), 0.05)
                sKa(Dousa(C_D_Usiro2), 0.05)
                sKa(Dousa(C_D_Tettai), 0.05)
            End If

            ' The same test for the side's first group. FDst(A_Side).st picks that group's first
            ' unit, and FlShips(.A_Side, 0, ...) reads group number 0.
            Dim fyun As UnitData = UD(UCoi0(FDst(.A_Side).st).st)
            swid = FlShips(.A_Side, 0, 0)
            sdat = FlShips(.A_Side, 0, 1)
            If (0.4 > (fyun.D_Ships(1) / fyun.D_Ships(0))) Or (0.4 > (sdat / swid)) Then
                sKa(Dousa(C_D_Usiro), 0.05)
                sKa(Dousa(C_D_Usiro2), 0.05)
                sKa(Dousa(C_D_Tettai), 0.05)
            End If

            csu = FD(pFi).Fl_Bel
            ' This needs friendly ships to exceed 1.5 times the enemy ships, for example 16
            ' against 10, because 15 < 16.
            If (pr_Teki * 1.5) < pr_Mikata Then
                sKa(Dousa(C_D_Iji), 0.05)
                sKa(Dousa(C_D_Mae), 0.05)
                sKa(Dousa(C_D_Mae2), 0.05)
                sKa(Dousa(C_D_Hidari), 0.05)
                sKa(Dousa(C_D_Migi), 0.05)

                sKa(Dousa(C_D_Toppa), 0.05)
            End If

            If ((pr_Teki * 0.9) < pr_Mikata) And rTrue(csu) Then
                sKa(Dousa(C_D_Mae), 0.05)
                sKa(Dousa(C_D_Mae2), 0.05)

                sKa(Dousa(C_D_Toppa), 0.05)
            End If

            csu = FD(pFi).Fl_IntS
            If rTrue(csu) Then
                sKa(Dousa(C_D_Mae), 0.05)
                sKa(Dousa(C_D_Usiro), 0.05)
                sKa(Dousa(C_D_Hidari), 0.05)
                sKa(Dousa(C_D_Migi), 0.05)
            End If
        End With


        randomDousa(Dousa)
        kolI = ret_HairetunonakakaraIDSyutoku(Dousa)

        Dim hen As Boolean = False
        Dim Fse As Integer = -1
        Dim Fsn As Long = -1

        ' The formation change mirrors the middle-distance branch of EnkyoriJinkeiHenkou. Fse and
        ' Fsn keep the list and index for the log line.
        If rTrue(0.1) Then
            Dim msuH As Single
            Dim msuS As Integer
            If rTrue("0.5") Then
                msuH = fRound(FD(pFi).Fl_Bel * 10, 0)
                msuS = 1
            Else
                msuH = fRound(FD(pFi).Fl_Int * 10, 0)
                msuS = 2
                If rTrue(FD(pFi).Fl_Bel) Then
                    msuH = fRound(FD(pFi).Fl_Bel * 10, 0)
                    msuS = 1
                End If
            End If
            Dim cnt As Integer
            cnt = UBound(SortJ(msuS).Sort)

            If msuH = 0 Then msuH = 1
            Fsn = rRndCI(Math.Max(cnt \ msuH - rRndCI(msuH, 0), 0), 0)
            rMinMax(Fsn, 0, cnt)
            JinkeiHenkou(pFi, Fsn)
            hen = True
            Fse = msuS
        End If

        With UD(UCoi0(pFi).st)
            If True Then
                .B_TarID = pEFi

                pr_K_Pos = UD(UCoi0(.B_TarID).st).oVec.Vec.Now
                xy1_2toAngle_Pos(.oVec.Vec.Now, pr_K_Pos, pr_K_Ang, pr_K_Kyori)
                pr_K_plAng = 0
                ' Each move sets a turn pr_K_plAng off the bearing to the enemy's first unit and
                ' rescales the distance pr_K_Kyori: ±60 for the side moves, 180 for the backward
                ' ones, a random bearing for C_D_Tettai. C_D_Toppa keeps the bearing but lengthens
                ' the distance by C_RangN.
                Select Case kolI
                    Case C_D_Iji
                    Case C_D_Mae
                        sJo(pr_K_Kyori, rRnd(0.3, 0.1))
                    Case C_D_Mae2
                        sJo(pr_K_Kyori, rRnd(0.3, 0.2))
                    Case C_D_Hidari
                        pr_K_plAng = -60
                        sJo(pr_K_Kyori, rRnd(0.3, 0.1))
                    Case C_D_Migi
                        pr_K_plAng = 60
                        sJo(pr_K_Kyori, rRnd(0.3, 0.1))
                    Case C_D_Usiro
                        pr_K_plAng = 180
                        sJo(pr_K_Kyori, rRnd(0.3, 0.1))
                    Case C_D_Usiro2
                        pr_K_plAng = 180
                        sJo(pr_K_Kyori, rRnd(0.3, 0.2))
                    Case C_D_Tettai
                        pr_K_plAng = rRndCI(360, 0)
                        sKa(pr_K_Kyori, C_RangN)
                        sJo(pr_K_Kyori, rRnd(2, 3))
                    Case C_D_Toppa
                        pr_K_plAng = 0
                        sKa(pr_K_Kyori, C_RangN)
                    Case Else
                End Select
                ' C_D_Iji keeps the current waypoints. Every other move places Last along the
                ' turned bearing, with Midd halfway. It then faces Last toward the enemy's first
                ' unit, except for C_D_Tettai, which keeps its outward bearing as LAng.
                Select Case kolI
                    Case C_D_Iji
                    Case Else
                        hen = True
                        pr_K_Ang = AngKaitenIn360(pr_K_Ang, pr_K_plAng)
                        .oVec.Vec.Last = fKaPos(.oVec.Vec.Now, fJoPos(Dxy(pr_K_Ang), pr_K_Kyori), 1)
                        .oVec.Vec.Midd = fJoPos(fKaPos(.oVec.Vec.Now, .oVec.Vec.Last, 1), 0.5)
                        If kolI <> C_D_Tettai Then xy1_2toAngleNomi_Pos(.oVec.Vec.Last, pr_K_Pos, pr_K_Ang)
                        .oVec.Vec.LAng = pr_K_Ang
                End Select

                ' hen is True after a formation change or any move except C_D_Iji.
                If hen Then
                    My.Forms.f_20Battle.SetRoutData(pFi)
                    NextPosSet(.A_rFNo)
                    Dim str As String = "" & Now() & NL(1)
                    stKa(str, Left(RetSide(.A_Side, ""), 1) & "" & .A_FNo & NL(1))
                    stKa(str, "動作　" & GetDousaID(kolI) & NL(1))
                    If Fse > -1 Then
                        stKa(str, "陣形変更　" & GetJinKei(Fse) & NL(1))
                        stKa(str, "⇒" & jData(Fsn).A_Name & NL(1))
                    End If
                    Dim beyo As String = My.Forms.f_20Battle.lSpec.Text
                    My.Forms.f_20Battle.lSpec.Text = str & NL(1) & beyo

                    ' Five times the usual wait, so the group holds a new plan longer before
                    ' AutoMoveSerch lets it decide again.
                    .B_DecPow(1) = GC.B_DecPMax * 5
                End If
            End If
            ' When nothing changed, a countdown that has gone negative is refilled, so
            ' AutoMoveSerch does not call the planner again on the next tick.
            If .B_DecPow(1) < 0 Then .B_DecPow(1) = GC.B_DecPMax
        End With

    End Sub


    ''' <summary>
    ''' Label for formation list 0, 1 or 2 in the lSpec log; any other value gives the placeholder.
    ''' </summary>
    Public Function GetJinKei(pI As Integer) As String
        Select Case pI
            Case 0
                GetJinKei = "機動系"
            Case 1
                GetJinKei = "攻撃系"
            Case 2
                GetJinKei = "防御系"
            Case Else
                GetJinKei = "？？？"
        End Select
    End Function

    ''' <summary>
    ''' Label for a move constant, used in KinkyoriIdou's lSpec log line.
    ''' </summary>
    Public Function GetDousaID(pI As Integer) As String
        Select Case pI
            Case C_D_Iji
                GetDousaID = "維持"
            Case C_D_Mae
                GetDousaID = "微速前進"
            Case C_D_Mae2
                GetDousaID = "もっと前進"
            Case C_D_Hidari
                GetDousaID = "左方展開"
            Case C_D_Migi
                GetDousaID = "右方展開"
            Case C_D_Usiro
                GetDousaID = "やや後退"
            Case C_D_Usiro2
                GetDousaID = "もっと後退"
            Case C_D_Tettai
                GetDousaID = "戦場離脱"
            Case C_D_Toppa
                GetDousaID = "中央突破背面展開"
            Case Else
                GetDousaID = "？？？"
        End Select
    End Function

    ''' <summary>
    ''' pEFi = -1 means ChkKinKyoriEne found no enemy group within reach, so the long-range plan
    ''' runs.
    ''' </summary>
    Public Sub AutoMoveSerch2(pi As Integer, pEFi As Integer)
        Select Case pEFi
            Case -1
                EnkyoriIdou(pi)
            Case Else
                KinkyoriIdou(pi, pEFi)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True and sets rFi to the first enemy group in UCoi0 order (not the nearest) whose
    ''' first unit lies closer than pKyori × pby to group pi's first unit. rFi is left as the caller
    ''' set it when nothing is found.
    ''' </summary>
    Public Function ChkKinKyoriEne(pi As Integer, pKyori As Single, ByRef rFi As Integer, Optional pby As Single = 1) As Boolean
        ChkKinKyoriEne = True
        pr_CKE_U = UD(UCoi0(pi).st)
        For i = 0 To UBound(UCoi0)
            With UD(UCoi0(i).st)
                If (pr_CKE_U.A_Side <> .A_Side) Then
                    xy1_2toKyoriNomi(pr_CKE_U.oVec.Vec.Now, .oVec.Vec.Now, pr_CKE_ToBe)
                    If (pKyori * pby) > pr_CKE_ToBe Then
                        rFi = i
                        Exit Function
                    End If
                End If
            End With
        Next
        ChkKinKyoriEne = False
    End Function

    Dim pr_EFi As Integer, pr_KinEne As Boolean
    ''' <summary>
    ''' Each group with A_Auto &gt; 0 counts down B_DecPow(1) and plans a move once it reaches 0 or
    ''' below. Besides the full step in PlusSomePoint, two extra steps of (B_DecPow(0) + pluRnd(2))
    ''' × 0.5 apply: one while the first unit sits at its final point (nRID = 10), and one while an
    ''' enemy is within 1.2 × C_RangN.
    ''' </summary>
    Public Sub AutoMoveSerch()

        For i = 0 To UBound(FD)
            With UD(UCoi0(i).st)
                If .A_Auto > 0 Then
                    If .oVec.Vec.nRID = 10 Then
                        If .B_DecPow(1) >= 0 Then .B_DecPow(1) -= (.B_DecPow(0) + pluRnd(2)) * 0.5
                    End If
                    pr_EFi = -1
                    pr_KinEne = ChkKinKyoriEne(i, C_RangN, pr_EFi, 1.2)
                    If pr_KinEne Then
                        If .B_DecPow(1) >= 0 Then .B_DecPow(1) -= ((.B_DecPow(0) + pluRnd(2)) * 0.5 * 1)
                    End If

                    If .B_DecPow(1) <= 0 Then AutoMoveSerch2(i, pr_EFi)
                End If
            End With
        Next
        ' Shows unit 0's attack countdown in label l09.
        My.Forms.f_20Battle.l09.Text = " ATTP:" & UD(0).B_AttPow(1)
    End Sub

    ''' <summary>
    ''' A beam stopped by an asteroid leaves an explosion at its end point, and ene = 0 retires it.
    ''' </summary>
    Public Sub BeamColliAstSyori(ByRef pbeD As BeamData, ByRef ObjV As ObjVec)
        BombNewAdd(rRndCI(3, 1), rRndCI(3, 3), pbeD.Pos2)
        pbeD.ene = 0
    End Sub
    Dim pr_s As Integer, pr_cCnt As Integer, pr_ctU As UnitData, pr_csU As UnitData
    Dim pr_Out As vXyz, pr_Kyori As Single, pr_CFlg As Integer
    Dim pr_o As ObjVec, pr_obA As ObjVec, pr_obB As ObjVec, pr_m As Integer
    Dim pr_N_s As Single

    Dim pr_BtarAr(0) As Integer
    ''' <summary>
    ''' Gathers the indices of sDat entries with plat1 &gt; 0 and returns the last index written, or
    ''' -1 if there are none. ReDim Preserve sizes rTarArr exactly to the entries found, so
    ''' UBound(rTarArr) equals the result whenever the result is not -1.
    ''' </summary>
    Public Function GetTarArr(ByRef rTarArr As Integer(), pUsdat As ShipsData()) As Integer
        pr_j = -1
        For j = 0 To UBound(pUsdat)
            If pUsdat(j).plat1 > 0 Then
                sKa(pr_j, 1)
                ReDim Preserve rTarArr(pr_j)
                rTarArr(pr_j) = j
            End If
        Next
        GetTarArr = pr_j
    End Function
    ''' <summary>
    ''' Applies a beam to unit pU. For rolls 0 to cnt, it picks a random ship entry from the list
    ''' gathered beforehand and takes ene × pr_Bby from its Armor1. When armor goes below 0, one
    ''' ship is lost, armor refills to C_Defense, the parent unit may gain a repair credit, and
    ''' D_Credit moves +2 to the shooter's group and -1 to the hit group.
    ''' </summary>
    Public Sub BeamColliSyori(ByRef pbeD As BeamData, ByRef pU As UnitData)

        pr_Bcnt = pbeD.cnt

        pr_Bj = -1
        pr_Bj = GetTarArr(pr_BtarAr, pU.sDat)
        If pr_Bj > -1 Then
            xy1_2toAngleNomi_Pos(pbeD.Pos2, pbeD.Pos, pbeD.Ang)
            ' pbeD.Ang is the bearing xy1_2toAngleNomi_Pos gives from Pos2 back to Pos, and it is
            ' turned here by 180.
            pr_BmAng = (pbeD.Ang + 180) Mod 360

            pr_Bby = RetAtby(pU.oVec.Vec.Ang, pr_BmAng)

            ' Unit number 0 of a group takes half the factor.
            If pU.A_UNo = 0 Then sJo(pr_Bby, 0.5)

            For bn = 0 To pr_Bcnt
                ' Targets were gathered before the loop, so an entry emptied by an earlier roll
                ' can be picked again. The plat1 > 0 test then leaves its armor alone.
                pr_BI = rRndCI(UBound(pr_BtarAr), 0)
                With pU.sDat(pr_BtarAr(pr_BI))
                    If (.plat1 > 0) Then
                        sKa(.Armor1, -(pbeD.ene * pr_Bby))
                    End If
                    If .Armor1 < 0 Then
                        sKa(.plat1, -1)
                        .Armor1 = pU.C_Defense
                        If (rTrue(pU.E_KaifukuPer)) Then
                            sKa(UD(pU.A_rUNo).E_RepCnt, 1)
                        End If

                        pr_BFi = RetUitoFi(pbeD.Ui)
                        pr_BeFi = RetUDatatoFi(pU)

                        sKa(FD(pr_BFi).D_Credit, 2)
                        sKa(FD(pr_BeFi).D_Credit, -1)
                    End If
                End With
            Next
        End If
        If rTrue(0.1) Then
            BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), pbeD.Pos2)
        End If
        pbeD.ene = 0
    End Sub


    Public Sub MisColliAstSyori(ByRef pMisD As MissileData, ByRef ObjV As ObjVec)
        BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), pMisD.oVec.Vec.Now)
        pMisD.AniID = -1
    End Sub

    ''' <summary>
    ''' The KoAr uID fields map the slots into MisD and AstD. The missile's slot is the one cleared.
    ''' </summary>
    Public Sub MisColliAst_Bef(pKoBi As Long, pKoAi As Long)
        MisColliAst_2(MisD(KoAr(pKoBi).uID), AstD(KoAr(pKoAi).uID), pKoBi)
    End Sub
    ''' <summary>
    ''' The missile explodes at its position, its slot is freed, and its KoAr flag is cleared.
    ''' </summary>
    Public Sub MisColliAst_2(ByRef pMisD As MissileData, ByRef ObjV As ObjVec, pKoI As Long)
        BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), pMisD.oVec.Vec.Now)
        pMisD.AniID = -1
        KoAr(pKoI).rflg = False
    End Sub

    ''' <summary>
    ''' Damage factor from the angle between two headings, both reduced Mod 360. A difference under
    ''' 60 degrees gives 1; above that it is 1 + 0.025 per degree over 60, so 100 degrees gives 2
    ''' and 180 gives 4.
    ''' </summary>
    Public Function RetAtby(ByVal pA As Single, pB As Single) As Single
        Dim Aa As Single = pA Mod 360
        Dim Bb As Single = pB Mod 360

        pr_MeA = Math.Abs(SaAng(Aa, Bb, 0))

        Select Case pr_MeA
            Case Is < 60
                pr_ret = 1
            Case Else
                pr_ret = 1 + (pr_MeA - 60) * 0.025
        End Select
        RetAtby = pr_ret
    End Function

    Public Sub AsColiAs_Bef(pKoAi As Long, pKoBi As Long)
        Coll_AstOnAst(KoAr(pKoAi).uID, KoAr(pKoBi).uID)
    End Sub

    ''' <summary>
    ''' Groups asteroid GID values into classes: 0 and 1 stay as they are, 2–3 → 2, 4–5 → 3, 6–12 →
    ''' 4, 13–18 → 5, 19 → 6. Any other GID falls through to 0. The function has no As clause, so
    ''' callers convert the result, as ChkAndSyoriKantoHiraibutu does with CInt.
    ''' </summary>
    Public Function GetAstSyu(pn As Integer)
        Dim ret As Integer
        Select Case pn
            Case 0, 1 '隕石
                ret = pn
            Case 2, 3 '人工衛星
                ret = 2
            Case 4, 5 '小型アステロイド
                ret = 3
            Case 6 To 12 '中型アステロイド
                ret = 4
            Case 13 To 18 '大型アステロイド
                ret = 5
            Case 19 '巨大アステロイド
                ret = 6
            Case Else
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Picks a response code for each of two colliding asteroids from their classes. For example,
    ''' class 0 against class 3 gives 2 and 4, so only the second is worn down. First classes
    ''' without their own table (3, 6 and unknown) fall to 2 and 2, which does nothing.
    ''' </summary>
    Public Sub Coll_AstOnAst(pi1 As Integer, pi2 As Integer)
        Dim ast(1) As Integer, kyuu(1) As Integer
        ast(0) = GetAstSyu(AstD(pi1).GID)
        ast(1) = GetAstSyu(AstD(pi2).GID)

        Select Case ast(0)
            Case 0
                Select Case ast(1)
                    Case 0
                        kyuu(0) = 4
                        kyuu(1) = 4
                    Case 1
                        kyuu(0) = 4
                        kyuu(1) = 2
                    Case 2 To 5
                        kyuu(0) = 2
                        kyuu(1) = 4
                    Case Else
                        kyuu(0) = 2
                        kyuu(1) = 2
                End Select
            Case 1
                Select Case ast(1)
                    Case 0
                        kyuu(0) = 2
                        kyuu(1) = 4
                    Case 1
                        kyuu(0) = 4
                        kyuu(1) = 4
                    Case 2 To 5
                        kyuu(0) = 2
                        kyuu(1) = 4
                    Case Else
                        kyuu(0) = 2
                        kyuu(1) = 2
                End Select
            Case 2
                Select Case ast(1)
                    Case 0 To 1
                        kyuu(0) = 4
                        kyuu(1) = 2
                    Case 2 To 3
                        kyuu(0) = 2
                        kyuu(1) = 2
                    Case 4 To 5
                        kyuu(0) = 2
                        kyuu(1) = 3
                    Case Else
                        kyuu(0) = 2
                        kyuu(1) = 2
                End Select
            Case 4
                Select Case ast(1)
                    Case 0 To 1
                        kyuu(0) = 4
                        kyuu(1) = 2
                    Case 2
                        kyuu(0) = 3
                        kyuu(1) = 2
                    Case 3
                        kyuu(0) = 2
                        kyuu(1) = 2
                    Case 4
                        kyuu(0) = 0
                        kyuu(1) = 0
                    Case 5
                        kyuu(0) = 0
                        kyuu(1) = 1
                    Case Else
                        kyuu(0) = 2
                        kyuu(1) = 2
                End Select
            Case 5
                Select Case ast(1)
                    Case 0 To 1
                        kyuu(0) = 4
                        kyuu(1) = 2
                    Case 2
                        kyuu(0) = 3
                        kyuu(1) = 2
                    Case 3
                        kyuu(0) = 2
                        kyuu(1) = 2
                    Case 4
                        kyuu(0) = 1
                        kyuu(1) = 0
                    Case 5
                        kyuu(0) = 1
                        kyuu(1) = 1
                    Case Else
                        kyuu(0) = 2
                        kyuu(1) = 2
                End Select
            Case Else
                kyuu(0) = 2
                kyuu(1) = 2
        End Select
        ColliSyori_AstOnAst(AstD(pi1).Vec, kyuu(0), AstD(pi2).Vec, kyuu(1))
    End Sub

    ''' <summary>
    ''' Applies the codes. Codes of 1 or below on both bodies push them apart and bounce them. Code
    ''' 3 lets the other body's velocity nudge this one. Code 4 wears this one down. Code 2 does
    ''' nothing. Codes 0 and 1 on only one body have no effect.
    ''' </summary>
    Public Sub ColliSyori_AstOnAst(ByRef pVec1 As VectorD, pSyo1 As Integer, ByRef pVec2 As VectorD, pSyo2 As Integer)

        If pSyo1 <= 1 And pSyo2 <= 1 Then
            ReturnKasanari(pVec1, pVec2)
            Hansya(pVec1, pVec2)
        End If

        If pSyo1 = 3 Then
            EikyouAstBforAstA(pVec1, pVec2)
        End If
        If pSyo2 = 3 Then
            EikyouAstBforAstA(pVec2, pVec1)
        End If

        If (pSyo1 = 4) Then KouseiSyoutotu(pVec1)
        If (pSyo2 = 4) Then KouseiSyoutotu(pVec2)

    End Sub

    ''' <summary>
    ''' Bounces two bodies off each other along the line between their centres. Each velocity d is
    ''' split into a part along that line (g, st) and a part across it (ny, dx/dy); only the
    ''' along-line parts are recombined using the mass weights e1, e2 and K = 0.5, scaled by 0.99.
    ''' The 0.0001 mass scale cancels out in b1 and b2, since only e1 and e2 relative to their sum
    ''' matter.
    ''' </summary>
    Public Sub Hansya(ByRef pV1 As VectorD, ByRef pV2 As VectorD)
        Dim b1, b2, dx, dy As Single, t As Single
        Dim st1, m1, n1, st2, m2, n2, n, e1, e2, K As Single
        Dim ny1, ny2, g1, g2, dxx, dyx As Single '汎用保管.
        Dim kasa As Single

        '衝突している物体同士の位置関係を交換します。
        dxx = pV2.Now.x - pV1.Now.x
        dyx = pV2.Now.y - pV1.Now.y
        n = dxx * dxx + dyx * dyx
        ' Coincident centres give no line to bounce along.
        If (n = 0) Then Exit Sub
        n1 = dxx * t : n2 = dyx * t
        t = -(dxx * pV1.d.x + dyx * pV1.d.y) / n
        ny1 = pV1.d.x + dxx * t
        ny2 = pV1.d.y + dyx * t
        t = -(-dyx * pV1.d.x + dxx * pV1.d.y) / n
        g1 = pV1.d.x - dyx * t
        g2 = pV1.d.y + dxx * t
        t = -(dxx * pV2.d.x + dyx * pV2.d.y) / n
        dx = pV2.d.x + dxx * t
        dy = pV2.d.y + dyx * t

        t = -(-dyx * pV2.d.x + dxx * pV2.d.y) / n

        st1 = pV2.d.x - dyx * t
        st2 = pV2.d.y + dxx * t

        'ここより衝突の汎用保管処理
        e1 = CSng(pV1.Mass * 0.0001)
        e2 = CSng(pV2.Mass * 0.0001)
        K = 0.5
        '力積による汎用保管.

        '「力積による跳ね返りではない。
        b1 = (e1 * g1 + e2 * st1 + st1 * K * e2 - g1 * K * e2) / (e1 + e2)
        m1 = -(K * (st1 - g1) + b1)
        b2 = (e1 * g2 + e2 * st2 + st2 * K * e2 - g2 * K * e2) / (e1 + e2)
        m2 = -(K * (st2 - g2) + b2)
        kasa = 0.99
        pV1.d.x = b1 * kasa + ny1
        pV1.d.y = b2 * kasa + ny2
        pV2.d.x = m1 * kasa + dx
        pV2.d.y = m2 * kasa + dy
        '非常に激しく跳ね返る場合、加速現象がおきるため、処理されました。
        If Math.Abs(pV1.d.x) > 1 Then pV1.d.x = Math.Sign(pV1.d.x)
        If Math.Abs(pV1.d.y) > 1 Then pV1.d.y = Math.Sign(pV1.d.y)
        If Math.Abs(pV2.d.x) > 1 Then pV2.d.x = Math.Sign(pV2.d.x)
        If Math.Abs(pV2.d.y) > 1 Then pV2.d.y = Math.Sign(pV2.d.y)
    End Sub
    ''' <summary>
    ''' Wears an asteroid down. Solid1 loses rRnd(1000000, tK), where tK is half of Solid0 by
    ''' integer division. Once Solid1 goes below 0, an explosion plays, Solid1 refills from Solid0,
    ''' and RetRndSoto respawns the body at the edge of iBack, so it reappears instead of being
    ''' removed.
    ''' </summary>
    Public Sub KouseiSyoutotu(ByRef pVec As VectorD)
        Dim tK As Single = pVec.Solid0 \ 2
        sKa(pVec.Solid1, -rRnd(1000000, tK))
        If pVec.Solid1 < 0 Then
            BombNewAdd(rRnd(3, 1), 1, pVec.Now)
            pVec.Solid1 = pVec.Solid0
            RetRndSoto(pVec, My.Forms.f_20Battle.iBack)
        End If
    End Sub

    ''' <summary>
    ''' Moves a body to a random point just outside pArea and aims it back inward. Half the time x
    ''' is drawn across the width plus margins, and y is forced above or below the area when x falls
    ''' beside it; the other half swaps the roles of x and y. The heading is the bearing toward
    ''' pArea varied by two 45-degree draws.
    ''' </summary>
    Public Function RetRndSoto(ByRef pVec As VectorD, pArea As Control) As Single
        Dim beyAng As Single
        Dim Wid As Single = pArea.Width
        Dim Hei As Single = pArea.Height
        Dim Gr As Single, ran As Single
        Dim Hyou As vXyz
        Dim Hide As Single

        '//衝突範囲を出しておく
        Hide = pVec.r * 2
        Gr = pVec.r

        If (rRnd(1, 0) < 0.5) Then
            Hyou.x = rRnd(Gr + Wid + Gr, 0)
            If (Hyou.x < Hide) Or (Hyou.x > Wid + Hide) Then
                Hyou.y = rRnd(Gr + Hei + Gr, 0)
            Else
                If rRnd(1, 0) < 0.5 Then
                    Hyou.y = rRnd(-Gr, 0) - Gr
                Else
                    Hyou.y = Gr + Hei + rRnd(Gr, 0)
                End If
            End If
        Else
            Hyou.y = rRnd(Hide + Hei + Hide, 0)
            If (Hyou.y < Hide) Or (Hyou.y > Hei + Hide) Then
                Hyou.x = rRnd(Gr + Wid + Gr, 0)
            Else
                If rRnd(1, 0) < 0.5 Then
                    Hyou.x = rRnd(-Gr, 0) - Gr
                Else
                    Hyou.x = Gr + Wid + rRnd(Gr, 0)
                End If
            End If
        End If
        pVec.Now.x = pArea.Left + Hyou.x
        pVec.Now.y = pArea.Top + Hyou.y

        xy1_2toAngle_PosObj(pVec.Now, pArea, beyAng, ran)


        '//向かうベクトルを決定する
        pVec.Ang = beyAng + rRnd(45, 0) - rRnd(45, 0)

        '//ベクトルを求める
        AngletoPos(pVec.Ang, pVec.d, 1)

        ' The new speed lies between half and 0.8 of the old speed, with a floor of 0.5.
        pVec.Speed = rRnd(pVec.Speed * 0.8, pVec.Speed * 0.5)
        If pVec.Speed < 0.5 Then pVec.Speed = 0.5
    End Function

    ''' <summary>
    ''' Adds 2% of pV2's velocity to pV1's. For example, d = (3, -1) adds (0.06, -0.02).
    ''' </summary>
    Public Sub EikyouAstBforAstA(ByRef pV1 As VectorD, ByRef pV2 As VectorD)
        Dim Eikyou As Single = 0.02
        pV1.d.x = pV1.d.x + pV2.d.x * Eikyou
        pV1.d.y = pV1.d.y + pV2.d.y * Eikyou
    End Sub

    ''' <summary>
    ''' Moves pV1's position, not its velocity, by pV2's velocity times pEikyou. For example, a
    ''' factor of 5 and d = (0.4, 0) move pV1 by 2 along x.
    ''' </summary>
    Public Sub EikyouBforA(ByRef pV1 As VectorD, ByRef pV2 As VectorD, pEikyou As Single)
        Dim Eikyou As Single = pEikyou
        pV1.Now.x = pV1.Now.x + pV2.d.x * Eikyou
        pV1.Now.y = pV1.Now.y + pV2.d.y * Eikyou
    End Sub

    Public Sub AsColiK_Bef(pKoAi As Long, pKoBi As Long)
        Coll_AstOnUnit(pKoAi, pKoBi)
    End Sub

    ''' <summary>
    ''' An asteroid (pKoAi) hits a unit (pKoBi). Classes 0 and 1 separate the pair and damage the
    ''' unit. Class 2 pushes the unit by half the asteroid's velocity. Class 3 only leaves the area
    ''' clamp. Classes 4 and 5 separate the pair, damage the unit and push it by 5 × velocity. Every
    ''' case ends with Sub_VecInArea keeping the unit inside iBack.
    ''' </summary>
    Public Sub Coll_AstOnUnit(pKoAi As Long, pKoBi As Long)
        Dim ast(1) As Integer, kyuu(1) As Integer
        Dim Ait As Long = KoAr(pKoAi).uID, Kan As Long = KoAr(pKoBi).uID
        ast(0) = GetAstSyu(AstD(Ait).GID)
        Dim num As Single
        Select Case ast(0)
            Case 0, 1
                kyuu(0) = 2
                kyuu(1) = 0 'パス
                num = 0
            Case 2 '人工衛星
                kyuu(0) = 2
                kyuu(1) = 3
                num = 0.5
            Case 3 '小型アステロイド
                kyuu(0) = 2
                kyuu(1) = 2
                num = 0
            Case 4 To 5 '中型アステロイド以上
                kyuu(0) = 3
                kyuu(1) = 0
                num = 5
            Case Else
                kyuu(0) = 2
                kyuu(1) = 2
                num = 0
        End Select

        ' kyuu(0) is only ever 2 or 3 here, so this branch does not separate the pair.
        Select Case kyuu(0)
            Case 0, 1
                ReturnKasanari(AstD(Ait).Vec, UD(Kan).oVec.Vec)
            Case Else
        End Select
        Select Case kyuu(1)
            Case 0, 1
                ReturnKasanari(AstD(Ait).Vec, UD(Kan).oVec.Vec)
            Case Else
        End Select
        Select Case kyuu(1)
            Case 0, 4
                AstOnUnitDam(Kan, ast(0))
            Case Else
        End Select

        EikyouBforA(UD(Kan).oVec.Vec, AstD(Ait).Vec, num)
        Sub_VecInArea(UD(Kan).oVec.Vec, My.Forms.f_20Battle.iBack, True, True, 0)
    End Sub

    ''' <summary>
    ''' Returns True when no sDat entry has plat1 &gt; 0, leaving rTar unset. Otherwise rTar holds
    ''' the indices of the entries that still have ships.
    ''' </summary>
    Public Function GetIruI(PUD As UnitData, ByRef rTar() As Object) As Boolean
        Dim CanD As Boolean = True '木っ端微塵です
        Dim yk As Integer = 0
        For ui = 0 To UBound(PUD.sDat)
            If PUD.sDat(ui).plat1 > 0 Then
                ReDim Preserve rTar(yk)
                rTar(yk) = ui
                yk += 1
                CanD = False
            End If
        Next
        GetIruI = CanD
    End Function

    ''' <summary>
    ''' Spreads asteroid damage over random living ship entries. There are rRndCI(50, 50) + 1 rolls,
    ''' each dealing daU + 1 through DamageAdd. Class 0 deals C_Defense + 1, enough to push armor of
    ''' C_Defense or less below 0, so each roll that lands on a living entry costs it a ship.
    ''' Classes 1 and 2 deal only 1 per roll.
    ''' </summary>
    Public Sub AstOnUnitDam(puID As Long, Optional pAsyuN As Integer = 1)
        Dim tD() As Object
        Dim daU As Integer
        Dim Chk As Boolean = GetIruI(UD(puID), tD)
        If Chk Then Exit Sub
        Dim rot As Integer = UBound(tD)

        With UD(puID)
            daU = .C_Defense * rRnd(0.5, 0.1)
            Select Case (pAsyuN)
                Case 0
                    daU = .C_Defense
                Case 1, 2
                    daU = 0
            End Select
            Dim Damcnt As Integer = rRndCI(50, 50)
            For i = 0 To Damcnt
                DamageAdd(UD(puID), tD(rRndCI(rot, 0)), daU + 1)

            Next
            Dim bcnt As Integer = 2
            If pAsyuN = 0 Then bcnt = rRnd(3, 3)
            BombNewAdd(rRnd(3, 1), bcnt, .oVec.Vec.Now)
            BombSound()
        End With
    End Sub

    ''' <summary>
    ''' Lowers one entry's Armor1 by pE. If that takes it below 0 while ships remain, one ship is
    ''' lost, armor refills to C_Defense, and the parent unit A_rUNo may gain a repair credit.
    ''' Damage beyond 0 does not carry over to the next ship, and D_Credit is not changed here.
    ''' </summary>
    Public Sub DamageAdd(ByRef PUD As UnitData, pn As Object, pE As Integer)
        With PUD.sDat(pn)
            .Armor1 -= pE
            If (.Armor1 < 0) And (.plat1 > 0) Then
                sKa(.plat1, -1)
                .Armor1 = PUD.C_Defense
                If (rTrue(PUD.E_KaifukuPer)) Then
                    sKa(UD(PUD.A_rUNo).E_RepCnt, 1)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gravity contact, where only asteroids with GID 0 or 1 pull. shu is the pulling slot and huk
    ''' the pulled one. Mei 0 pulls a unit, 1 pulls another asteroid, 2 pulls a missile, and 3 makes
    ''' two pulling asteroids pull each other, each only within the other's Gr. A non-pulling
    ''' asteroid listed before a pulling one is swapped into the huk role.
    ''' </summary>
    Public Sub Coll_GarvOnAst_Bef(pKoAi As Long, pKoBi As Long)
        Dim Chk As Boolean = False
        Dim Mei As Integer
        Dim huk As Long, shu As Long
        Dim koA As ColliOb = KoAr(pKoAi)
        Dim koB As ColliOb = KoAr(pKoBi)
        Mei = -1
        Select Case koA.oID
            Case 0 'Unit
                huk = pKoAi
                Select Case koB.oID
                    Case 1 'Ast
                        shu = pKoBi
                        Select Case AstD(koB.uID).GID
                            Case 0, 1
                                Mei = 0
                        End Select
                End Select
            Case 1 'Ast
                shu = pKoAi
                huk = pKoBi
                Select Case AstD(koA.uID).GID
                    Case 0, 1
                        Select Case koB.oID
                            Case 0 'Unit
                                Mei = 0
                            Case 1 'Ast
                                Select Case AstD(koB.uID).GID
                                    Case 0, 1
                                        Mei = 3
                                    Case Else
                                        Mei = 1
                                End Select
                            Case 2 'Mis
                                Mei = 2
                        End Select
                    Case Else
                        Select Case koB.oID
                            Case 1 'Ast
                                Select Case AstD(koB.uID).GID
                                    Case 0, 1
                                        Mei = 1
                                        shu = pKoBi : huk = pKoAi
                                End Select
                        End Select
                End Select
            Case 2 'Mis
                huk = pKoAi
                Select Case koB.oID
                    Case 1 'Ast
                        shu = pKoBi
                        Select Case AstD(koB.uID).GID
                            Case 0, 1
                                Mei = 2
                        End Select
                End Select
        End Select
        Select Case Mei
            Case 0
                Coll_GarvOnAst(AstD(KoAr(shu).uID).Vec, UD(KoAr(huk).uID).oVec.Vec)
            Case 1
                Coll_GarvOnAst(AstD(KoAr(shu).uID).Vec, AstD(KoAr(huk).uID).Vec)
            Case 2
                Coll_GarvOnAst(AstD(KoAr(shu).uID).Vec, MisD(KoAr(huk).uID).oVec.Vec)
            Case 3
                Coll_GarvOnGrav(AstD(KoAr(shu).uID).Vec, AstD(KoAr(huk).uID).Vec)
                Coll_GarvOnGrav(AstD(KoAr(huk).uID).Vec, AstD(KoAr(shu).uID).Vec)
        End Select
    End Sub

    ''' <summary>
    ''' Applies ad's pull to bd only when bd's circle of radius r meets ad's gravity circle of
    ''' radius Gr.
    ''' </summary>
    Public Sub Coll_GarvOnGrav(ByRef ad As VectorD, ByRef bd As VectorD)
        If CircleColli_Pos(ad.Now, ad.Gr, bd.Now, bd.r) Then
            Coll_GarvOnAst(ad, bd)
        End If
    End Sub
    ''' <summary>
    ''' Pulls bd toward ad. The distance is halved eight times and then inverted, so the velocity
    ''' gains 256 / distance along the bearing: 0.5 at distance 512, 2 at 128. The position also
    ''' shifts by hen = ad.Mass / (ad.Mass + bd.Mass), so equal masses move bd 0.5.
    ''' </summary>
    Public Sub Coll_GarvOnAst(ByRef ad As VectorD, ByRef bd As VectorD, Optional pby As Single = 1)
        Dim hen As Single, mae As Single, dyou As Single, Rot As Single
        Dim komae2 As vXyz
        Dim kai0 As Integer, kairet As Single

        '引力がかかる２物体間の重さの比率を⊿に求めます。
        xy1_2toAngle_Pos(bd.Now, ad.Now, Rot, dyou)
        ' CInt rounds the bearing to a whole degree before Dxy is applied.
        komae2 = Dxy(CInt(Rot))
        hen = CSng(ad.Mass / (ad.Mass + bd.Mass))
        kairet = ad.Mass / (ad.Mass * dyou)
        kairet = dyou

        '加速を影響を与えます。
        For kai0 = 0 To 7
            kairet *= 0.5
        Next
        kairet = 1 / kairet

        mae = kairet
        bd.d = fKaPos(bd.d, fJoPos(komae2, mae), 1)

        bd.Now = fKaPos(bd.Now, fJoPos(komae2, hen), 1)
    End Sub

    ''' <summary>
    ''' Two overlapping units are only separated; neither takes damage.
    ''' </summary>
    Public Sub KColiK_Bef(pKoBi As Long, pKoAi As Long)
        ReturnKasanari(UD(KoAr(pKoAi).uID).oVec.Vec, UD(KoAr(pKoBi).uID).oVec.Vec)
    End Sub

    Public Sub Kaihiundou_AgaBwoYokeru(ByRef pV1 As VectorD, ByRef pV2 As VectorD)
        Dim Ang As Single, kyo As Single, Rot As Single, huku As Integer
        xy1_2toAngle_Pos(pV1.Now, pV2.Now, Ang, kyo)

        Rot = SaAng(Ang, pV1.Ang, 0)
        huku = Math.Sign(Rot) * 90
        Ang = AngKaitenIn360(pV1.Ang, huku)
    End Sub

    ''' <summary>
    ''' Pushes two overlapping circles apart along the line through their centres by the overlap
    ''' plus 2, split by mass so that the heavier body moves less. For example, radii 10 and 10 at
    ''' distance 15 give hosei = 7; with masses 3 and 1, pV1 moves 1.75 and pV2 moves 5.25. When the
    ''' centres coincide X1 and Y1 are 0, so nothing moves.
    ''' </summary>
    Public Sub ReturnKasanari(ByRef pV1 As VectorD, ByRef pV2 As VectorD, Optional konk As Integer = 0)
        Dim X1, Y1, kyori, hosei, baisu, baisu1, baisu2, rad As Single
        X1 = pV1.Now.x - pV2.Now.x '2つの物体間の距離を割り出し,
        Y1 = pV1.Now.y - pV2.Now.y
        kyori = Math.Sqrt(X1 * X1 + Y1 * Y1)
        baisu = pV1.Mass + pV2.Mass
        baisu1 = 1 - pV1.Mass / baisu
        baisu2 = 1 - baisu1
        rad = pV1.r + pV2.r
        hosei = pV1.r + pV2.r - kyori + 2
        '実際にお互いに引く
        If kyori > 0 Then
            kyori = 1 / kyori
        End If
        X1 *= kyori
        Y1 *= kyori

        pV1.Now.x += X1 * hosei * baisu1
        pV1.Now.y += Y1 * hosei * baisu1
        pV2.Now.x -= X1 * hosei * baisu2
        pV2.Now.y -= Y1 * hosei * baisu2
    End Sub

    Public Sub MisColli_Bef(pKoBi As Long, pKoAi As Long)
        MisColli_2(MisD(KoAr(pKoBi).uID), UD(KoAr(pKoAi).uID), pKoBi)
    End Sub

    Dim pr_Mcnt As Integer
    Dim pr_Mj As Integer, pr_MmAng As Single, pr_MI As Integer
    Dim pr_MtarAr(0) As Integer
    Dim pr_Mby As Single, pr_MeA As Single, pr_MFi As Integer, pr_MeFi As Integer
    ''' <summary>
    ''' Same damage scheme as BeamColliSyori, using pMisD.Att per roll and the count pMisD.cnt. The
    ''' missile then explodes, its slot is freed, and its KoAr flag is cleared, whether or not any
    ''' ships were left to hit.
    ''' </summary>
    Public Sub MisColli_2(ByRef pMisD As MissileData, ByRef pU As UnitData, pKoI As Long)

        pr_Mcnt = pMisD.cnt

        GetTarArr(pr_MtarAr, pU.sDat)

        pr_Mj = -1
        pr_Mj = GetTarArr(pr_MtarAr, pU.sDat)

        ' OtherMove moves missiles along Ang, so adding 180 points back along the flight path.
        pr_MmAng = (pMisD.oVec.Vec.Ang + 180) Mod 360

        If pr_Mj > -1 Then
            pr_Mby = RetAtby(pU.oVec.Vec.Ang, pr_MmAng)

            If pU.A_UNo = 0 Then sJo(pr_Mby, 0.5)

            For mn = 0 To pr_Mcnt
                pr_MI = rRndCI(UBound(pr_MtarAr), 0)
                With pU.sDat(pr_MtarAr(pr_MI))
                    If (.plat1 > 0) Then
                        sKa(.Armor1, -(pMisD.Att * pr_Mby))
                    End If
                    If .Armor1 < 0 Then
                        sKa(.plat1, -1)
                        .Armor1 = pU.C_Defense
                        If (rTrue(pU.E_KaifukuPer)) Then
                            sKa(UD(pU.A_rUNo).E_RepCnt, 1)
                        End If

                        pr_MFi = RetUitoFi(pMisD.Ui)
                        pr_MeFi = RetUDatatoFi(pU)

                        sKa(FD(pr_MFi).D_Credit, 2)
                        sKa(FD(pr_MeFi).D_Credit, -1)
                    End If
                End With
            Next
        End If

        BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), pMisD.oVec.Vec.Now)
        pMisD.AniID = -1
        KoAr(pKoI).rflg = False
    End Sub


    Public Function rev01(p01 As Integer) As Integer
        Return 1 - p01
    End Function
    ''' <summary>
    ''' Sorts a touching KoAr pair by kind and calls the handler with arguments in the order it
    ''' expects. Unit–unit goes to KColiK_Bef, asteroid–unit to AsColiK_Bef with the asteroid first,
    ''' missile–unit to MisColli_Bef with the missile first, asteroid–asteroid to AsColiAs_Bef, and
    ''' missile–asteroid to MisColliAst_Bef with the missile first. Missile–missile pairs (Arr = -1)
    ''' are ignored.
    ''' </summary>
    Public Sub All_ColiSyori(pKoAi As Long, pKoBi As Long)
        Dim ue As Long, shita As Long, Arr As Integer = -1
        ue = pKoBi

        Select Case KoAr(pKoAi).oID
            Case 0 '対象がUnit
                ue = pKoAi
                Select Case KoAr(pKoBi).oID
                    Case 0 '対象の相手がUnit
                        shita = pKoBi
                        Arr = 0
                    Case 1 '対象の相手がast
                        ue = pKoBi
                        shita = pKoAi
                        Arr = 1
                    Case 2 '対象の相手がMissile
                        shita = pKoBi
                        Arr = 2
                End Select
            Case 1 '対象がast
                ue = pKoAi
                Select Case KoAr(pKoBi).oID
                    Case 0 '対象の相手がUnit
                        shita = pKoBi
                        Arr = 1
                    Case 1 '対象の相手がast
                        shita = pKoBi
                        Arr = 3
                    Case 2 '対象の相手がMissile
                        shita = pKoBi
                        Arr = 4
                End Select
            Case 2 '対象がMissile
                shita = pKoAi
                Select Case KoAr(pKoBi).oID
                    Case 0 '対象の相手がUnit
                        ue = pKoBi
                        Arr = 2
                    Case 1 '対象の相手がast
                        ue = pKoBi
                        Arr = 4
                    Case 2 '対象の相手がMissile
                        Arr = -1
                End Select
        End Select

        Select Case Arr
            Case 0
                KColiK_Bef(ue, shita)
            Case 1
                AsColiK_Bef(ue, shita)
            Case 2
                MisColli_Bef(shita, ue)
            Case 4
                MisColliAst_Bef(shita, ue)
            Case 3
                AsColiAs_Bef(ue, shita)
        End Select

    End Sub
    Public Sub All_GrColiSyori(pKoAi As Long, pKoBi As Long)
    End Sub


    ''' <summary>
    ''' Marks pairs to skip (rflg = -1) before the contact pass: a unit with a missile of its own
    ''' side, and any two missiles. Pairs already at -1 are left as they are.
    ''' </summary>
    Public Sub NoColiSakujo()
        For i = 0 To UBound(ColiArD)
            Dim ip1, ip2 As Long
            With ColiArD(i)
                If .rflg <> -1 Then '前回1だったら
                    Select Case KoAr(.uIDa).oID
                        Case 0
                            Select Case KoAr(.uIDb).oID
                                Case 2
                                    ip1 = KoAr(.uIDa).uID
                                    ip2 = KoAr(.uIDb).uID
                                    If UD(ip1).A_Side = MisD(ip2).Side Then .rflg = -1
                            End Select
                        Case 2
                            Select Case KoAr(.uIDb).oID
                                Case 0
                                    ip1 = KoAr(.uIDa).uID
                                    ip2 = KoAr(.uIDb).uID
                                    If MisD(ip1).Side = UD(ip2).A_Side Then .rflg = -1
                                Case 2
                                    .rflg = -1
                            End Select
                    End Select
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Returns the ObjVec behind a KoAr slot: the unit's oVec, the AstD entry itself, or the
    ''' missile's oVec.
    ''' </summary>
    Public Function Get_oIDtoObjVec(puIDa As Long) As ObjVec
        Select Case KoAr(puIDa).oID
            Case 0
                Get_oIDtoObjVec = UD(KoAr(puIDa).uID).oVec
            Case 1
                Get_oIDtoObjVec = AstD(KoAr(puIDa).uID)
            Case 2
                Get_oIDtoObjVec = MisD(KoAr(puIDa).uID).oVec
        End Select
    End Function

    ''' <summary>
    ''' Runs the collision work in two passes. Each active pair is checked first for contact, then
    ''' for gravity range, then for the unit-near-asteroid nudge, in that order. Live beams are then
    ''' visited in shuffled order and cast as rays against living enemy units and all asteroids. Any
    ''' runtime error jumps to RTR and ends the pass for this tick.
    ''' </summary>
    Public Sub ColliJudge()


On Error GoTo RTR
        sTim("新 ")
        My.Forms.f_20Battle.SetColiArrA()
        NoColiSakujo()

        Dim chkFlg As Boolean
        Dim hantei As Long = 0

        For Each mikd As ColliOb4 In ColiArD
            With mikd
                If .rflg <> -1 Then
                    chkFlg = False

                    pr_obA = Get_oIDtoObjVec(.uIDa)
                    pr_obB = Get_oIDtoObjVec(.uIDb)

                    chkFlg = ChkCircleColli(pr_obA.Vec, pr_obB.Vec)
                    sKa(hantei, 1)

                    If chkFlg Then
                        All_ColiSyori(.uIDa, .uIDb)
                    End If

                    chkFlg = chkCircleGrColli(pr_obA.Vec, pr_obB.Vec)
                    If chkFlg Then
                        Coll_GarvOnAst_Bef(.uIDa, .uIDb)
                    End If

                    ChkAndSyoriKantoHiraibutu(.uIDa, .uIDb)
                End If
            End With
        Next
        eTim("新 " & hantei)

        UD = UD

        RndSwap(beDRnd, False)
        Dim isAi As Integer
        For rbi = 0 To UBound(beDRnd)
            isAi = beDRnd(rbi)
            With beD(isAi)
                If .ene > 0 Then
                    pr_CFlg = 0
                    pr_s = rev01(.Side)
                    pr_cCnt = UBound(UDRnd(pr_s).Ui)

                    For i = 0 To pr_cCnt
                        pr_ctU = UD(UDRnd(pr_s).Ui(i))
                        If pr_s = pr_ctU.A_Side Then
                            ' Each accepted hit pulls Pos2 in, and the ray test only accepts entry
                            ' points before the current Pos2. So after both loops Pos2 is the
                            ' nearest entry found. A hit counts only while the beam is shorter
                            ' than C_RangN.
                            If CalcColPos_2DCircleRay_Bef(pr_ctU.oVec.Vec, beD(isAi).Pos, beD(isAi).Pos2, pr_Out) Then
                                xy1_2toKyoriNomi(beD(isAi).Pos, beD(isAi).Pos2, pr_Kyori)
                                If pr_Kyori < C_RangN Then
                                    beD(isAi).Pos2 = pr_Out
                                    pr_csU = pr_ctU
                                    pr_CFlg = 1
                                End If
                            End If
                        End If
                    Next

                    For Each pr_o In AstD
                        If CalcColPos_2DCircleRay_Bef(pr_o.Vec, beD(isAi).Pos, beD(isAi).Pos2, pr_Out) Then
                            xy1_2toKyoriNomi(beD(isAi).Pos, beD(isAi).Pos2, pr_Kyori)
                            If pr_Kyori < C_RangN Then
                                beD(isAi).Pos2 = pr_Out
                                ' An asteroid nearer than the unit hit resets pr_CFlg to 2, so the
                                ' blocked beam does no unit damage and keeps its ene.
                                pr_CFlg = 2
                            End If
                        End If
                    Next

                    If pr_CFlg = 1 Then BeamColliSyori(beD(isAi), pr_csU)

                    ' Any hit, on a unit or an asteroid, may add an explosion at the shortened end
                    ' point.
                    If (pr_CFlg > 0) Then If rTrue("0.5") Then BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), beD(isAi).Pos2)

                End If
            End With
        Next

RTR:

    End Sub

    Public Sub KanKaihiUndouSyori(pKoAi As Long, pKoBi As Long)
    End Sub

    ''' <summary>
    ''' Handles only pairs ordered unit (oID 0) first and asteroid (oID 1) second, for asteroid
    ''' classes 0, 1, 4 and 5. If the unit's circle meets the asteroid's circle widened by 10%, the
    ''' unit is moved fJoPos(Dxy(Ang), 2) away from the asteroid's centre.
    ''' </summary>
    Public Sub ChkAndSyoriKantoHiraibutu(pKoAi As Long, pKoBi As Long)
        Dim Chk As Boolean = False
        Dim mei As Integer
        Dim AstV As ObjVec
        Dim koA As ColliOb = KoAr(pKoAi)
        Dim koB As ColliOb = KoAr(pKoBi)
        mei = -1
        If (koA.oID <> 0) Or (koB.oID <> 1) Then Exit Sub
        AstV = AstD(koB.uID)
        Select Case CInt(GetAstSyu(AstV.GID))
            Case 0, 1, 4, 5
            Case Else
                Exit Sub
        End Select
        With UD(koA.uID)
            Chk = CircleColli_Pos(.oVec.Vec.Now, .oVec.Vec.r, AstV.Vec.Now, AstV.Vec.r * 1.1)
            If Chk = False Then Exit Sub
            Dim Ang As Integer
            xy1_2toAngleNomi_Pos(AstV.Vec.Now, .oVec.Vec.Now, Ang)
            Dim Naname As vXyz = fJoPos(Dxy(Ang), 2)
            sKaPos(UD(koA.uID).oVec.Vec.Now, Naname, 1)
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds UDRnd(0) and UDRnd(1) as lists of that side's units with ships left, then shuffles
    ''' each list. The first pass counts to size the array and the second fills it. A side with none
    ''' gets ReDim to -1, an empty list.
    ''' </summary>
    Public Sub UDRndSyokika()
        sTim("")
        For i = 0 To 1
            pr_m = 0
            For ui = UDst(i).st To UDst(i).st + UDst(i).cnt
                If UD(ui).D_Ships(1) > 0 Then sKa(pr_m, 1)
            Next

            ReDim Preserve UDRnd(i).Ui(pr_m - 1)
            UDRnd(i).Initialize(pr_m - 1)
            pr_m = 0
            For ui = UDst(i).st To UDst(i).st + UDst(i).cnt
                If UD(ui).D_Ships(1) > 0 Then
                    UDRnd(i).Ui(pr_m) = ui
                    sKa(pr_m, 1)
                End If
            Next

            RndSwap(UDRnd(i).Ui, False)

        Next

        eTim("")
    End Sub
    ''' <summary>
    ''' Counts down three timers per tick. Units with ships lower B_AttPow(1) and B_ActPow(1) by
    ''' their rate at index 0 plus pluRnd(20), and automatic groups lower B_DecPow(1) by rate plus
    ''' pluRnd(2). A countdown stops once below 0 until it is refilled: B_AttPow by UnitAttackSerch,
    ''' B_ActPow by UnitMoveTurn, and B_DecPow by the planners.
    ''' </summary>
    Public Sub PlusSomePoint()
        For i = 0 To UBound(UD)
            If UD(i).D_Ships(1) > 0 Then
                If UD(i).B_AttPow(1) >= 0 Then UD(i).B_AttPow(1) -= UD(i).B_AttPow(0) + pluRnd(20)
                If UD(i).B_ActPow(1) >= 0 Then UD(i).B_ActPow(1) -= UD(i).B_ActPow(0) + pluRnd(20)
            End If
        Next

        For i = 0 To UBound(FD)
            With UD(UCoi0(i).st)
                If (.A_Auto <> 0) And (.B_DecPow(1) >= 0) Then
                    .B_DecPow(1) -= .B_DecPow(0) + pluRnd(2)
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Live missiles accelerate toward MaxSpeed and step along their heading. Asteroids move by d
    ''' and wrap inside a square from -500 to 10500 on each axis, so x = 10501 jumps to -500.
    ''' </summary>
    Public Sub OtherMove()
        For i = 0 To UBound(MisD)
            With MisD(i)
                If (.AniID <> -1) Then
                    If (.oVec.Vec.Speed < .oVec.Vec.MaxSpeed) Then
                        sKa(.oVec.Vec.Speed, .oVec.Vec.Accel)
                        rMinMax(.oVec.Vec.Speed, 0, .oVec.Vec.MaxSpeed)
                    End If
                    sKaPos(.oVec.Vec.Now, fJoPos(Dxy(.oVec.Vec.Ang), .oVec.Vec.Speed), 1)
                End If
            End With
        Next
        For i = 0 To UBound(AstD)
            With AstD(i)
                sKaPos(.Vec.Now, .Vec.d, 1)
                If .Vec.Now.x > 10500 Then .Vec.Now.x = -500
                If .Vec.Now.x < -500 Then .Vec.Now.x = 10500
                If .Vec.Now.y > 10500 Then .Vec.Now.y = -500
                If .Vec.Now.y < -500 Then .Vec.Now.y = 10500
            End With
        Next
    End Sub
    ''' <summary>
    ''' Turns Ang toward nAng by byN × byI × max(Speed × 0.66, 1) degrees, then wraps it with
    ''' sPlMod. The sign comes from the sine of the difference, so the turn takes the shorter way
    ''' round: a difference of 270 has sine -1 and turns negative. For example, Speed 6 with a
    ''' 45-degree gap turns 2 × 3.96, about 7.9 degrees.
    ''' </summary>
    Public Sub UKaitou(ByRef pOvec As ObjVec)
        byI = 1
        byN = 1
        minA = pOvec.Vec.nAng - pOvec.Vec.Ang
        If (minA = 0) Then Exit Sub
        sinA = Math.Sin(minA * (Math.PI / 180))
        If sinA < 0 Then byI = -1
        AbsA = Math.Abs(minA)
        If AbsA > 3 Then byN = 2

        If AbsA > 10 Then byN = 2
        pr_N_s = pOvec.Vec.Speed * 0.66
        rMinMax(pr_N_s, 1, pr_N_s)
        sKa(pOvec.Vec.Ang, (byN * byI) * pr_N_s)
        sPlMod(pOvec.Vec.Ang, 360, 360)
    End Sub


    Dim fugou As Integer, MEflg As Integer
    ''' <summary>
    ''' Moves unit pUi one step. Within 10 of Last it locks nPos and nAng to Last and LAng, sets
    ''' E_LastPFlg and stops drifting. Within 100 it re-aims and slows, drifting 0.5 toward mAng.
    ''' Within 40 of nPos it advances to the next waypoint while nRID &lt; 10. Otherwise it re-aims
    ''' on every tenth interval.
    ''' </summary>
    Public Sub UMove0(pUi As Integer)
        fugou = 1
        MEflg = 0
        With UD(pUi)
            Dim pby As Single = 1
            UD(pUi).E_LastPFlg = False
            If CircleColli_Pos(.oVec.Vec.Now, 0, .oVec.Vec.Last, 10) Then
                MEflg = 2
                fugou = -1
                .oVec.Vec.nRID = 10
                .oVec.Vec.nPos = .oVec.Vec.Last
                .oVec.Vec.nAng = .oVec.Vec.LAng
                pby = 0
                UD(pUi).E_LastPFlg = True
            ElseIf CircleColli_Pos(.oVec.Vec.Now, 0, .oVec.Vec.Last, 100) Then
                MEflg = 1
                fugou = -1
                xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.nPos, .oVec.Vec.mAng)
                GetnAng(pUi)
                .oVec.Vec.nRID = 10
                .oVec.Vec.nPos = .oVec.Vec.Last
                .oVec.Vec.nAng = .oVec.Vec.LAng
                pby = 0.5
            ElseIf CircleColli_Pos(.oVec.Vec.Now, 0, .oVec.Vec.nPos, 40) Then
                If .oVec.Vec.nRID < 10 Then GetnPosAtoB(pUi, -1)
            ElseIf reInterval(10) Then
                GetnAng(pUi)
            End If

            ' fugou is -1 near Last, so the unit brakes by Accel each tick. Speed is clamped to 0
            ' through MaxSpeed × DebugMoveSpeedby.
            sKa(.oVec.Vec.Speed, .oVec.Vec.Accel * fugou)
            rMinMax(.oVec.Vec.Speed, 0, .oVec.Vec.MaxSpeed * DebugMoveSpeedby)
            ' Near Last the unit leaves flight mode and slides along mAng by pby instead of flying
            ' along Ang at Speed.
            If (MEflg > 0) Then .A_ModeMove = 0

            If (.A_ModeMove = 1) Then
                sKaPos(.oVec.Vec.Now, fJoPos(Dxy(.oVec.Vec.Ang), .oVec.Vec.Speed), 1)
            Else
                sKaPos(.oVec.Vec.Now, fJoPos(Dxy(.oVec.Vec.mAng), pby), 1)
            End If
        End With
    End Sub


    Dim NPS_FD As FleetData
    Dim NPS_ToBe As Long
    Dim NPS_Beyo As Long
    ''' <summary>
    ''' For each unit of group prFNo, finds the nearest of the group's route points D_RDat.Pos(0 to
    ''' 10) and stores its 1-based number in nRID, clamped to 0 through 10. For example, Pos(3)
    ''' gives 4. GetnPosAtoB and GetnAng then set the next waypoint and heading.
    ''' </summary>
    Public Sub NextPosSet(ByVal prFNo As Integer)
        NPS_FD = FD(prFNo)
        NPS_ToBe = 10000
        For i = UCoi0(prFNo).st To UCoi0(prFNo).st + UCoi0(prFNo).cnt
            With UD(i)
                For p As Integer = 0 To 10
                    xy1_2toKyoriNomi(.oVec.Vec.Now, NPS_FD.D_RDat.Pos(p), NPS_Beyo)
                    If NPS_ToBe > NPS_Beyo Then
                        NPS_ToBe = NPS_Beyo
                        .oVec.Vec.nRID = p + 1
                    End If
                Next
                rMinMax(.oVec.Vec.nRID, 0, 10)
                GetnPosAtoB(i, prFNo)
                GetnAng(i)
            End With
        Next
    End Sub


    Dim NPSU_FD As FleetData
    Dim NPSU_ToBe As Long
    Dim NPSU_Beyo As Long
    ''' <summary>
    ''' The single-unit form of NextPosSet, which uses the unit's own A_rFNo and resets the nearest
    ''' distance for the unit. UnitMoveTurn calls it for every unit each time
    ''' reInterval(TimCntInterval) fires.
    ''' </summary>
    Public Sub NextPosSet_U(pUi)

        With UD(pUi)
            NPSU_FD = FD(.A_rFNo)
            NPSU_ToBe = 10000

            For p As Integer = 0 To 10
                xy1_2toKyoriNomi(.oVec.Vec.Now, NPSU_FD.D_RDat.Pos(p), NPSU_Beyo)
                If NPSU_ToBe > NPSU_Beyo Then
                    NPSU_ToBe = NPSU_Beyo
                    .oVec.Vec.nRID = p + 1
                End If
            Next
            rMinMax(.oVec.Vec.nRID, 0, 10)

            GetnPosAtoB(pUi, -1)
            GetnAng(pUi)
        End With
    End Sub


    ''' <summary>
    ''' Scratch for UKaitou: the turn sign, the gap in degrees and the turn multiplier.
    ''' </summary>
    Dim byI As Integer, AbsA As Integer, minA As Integer, byN As Integer, sinA As Single
    ''' <summary>
    ''' For each unit, turns toward nAng when the unit is in flight mode or more than 2 degrees off,
    ''' moves it with UMove0, and refills B_ActPow(1).
    ''' </summary>
    Public Sub UnitMoveTurn()
        For ui = 0 To UBound(UD)
            With UD(ui)
                If (.A_ModeMove = 1) Or (SaAng(.oVec.Vec.Ang, .oVec.Vec.nAng, 1) > 2) Then
                    UKaitou(UD(ui).oVec)
                End If
                UMove0(ui)
                .B_ActPow(1) = GC.B_ActPMax

                If reInterval(GC.TimCntInterval) Then
                    NextPosSet_U(ui)
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Lets each ready unit fire once per tick. The two sides take turns, starting from a random
    ''' one, and each side is walked through its shuffled UDRnd list. A unit is ready when
    ''' B_AttPow(1) is 0 or below, and it is refilled by B_AttPMax whether or not it finds a target.
    ''' Band 0 or 1 fires a beam at the chosen unit, and band 2 launches a missile along bestAng.
    ''' </summary>
    Public Sub UnitAttackSerch()
        Dim VV As Integer
        Dim rAng As Single
        Dim rEid As Integer
        Dim rKyori As Single
        Dim rAtID As Integer
        Dim chksou As Boolean
        Dim rEAtID As Integer
        Dim tusn As Integer = rRndCI(1, 0)
        Dim saA As Single, bestAng As Single
        Dim rFi As Integer, rSide As Integer
        Dim bestKyori As Single
        For tcnt = 0 To 1
            With UDRnd(tusn)
                For iUn = 0 To UBound(.Ui)
                    UAS_iU = UD(.Ui(iUn))

                    bestKyori = 10000
                    bestAng = 180
                    rFi = -1
                    UAS_UR = UDRnd(1 - tusn)

                    If UAS_iU.B_AttPow(1) > 0 Then Continue For
                    UAS_iU.B_AttPow(1) += GC.B_AttPMax

                    For erandi As Integer = 0 To UBound(UAS_UR.Ui)
                        rEAtID = -1
                        UAS_jU = UD(UAS_UR.Ui(erandi))
                        chksou = False
                        If UAS_jU.D_Ships(1) > 0 Then chksou = True
                        If chksou Then UnitAtoBAttackSerch(.Ui(iUn), UAS_UR.Ui(erandi), rEid, rKyori, rEAtID, rAng)
                        If rEAtID <> -1 Then
                            saA = Math.Abs(SaAng(UAS_iU.oVec.Vec.Ang, rAng, 0))
                            ' A candidate replaces the current choice when bestAng exceeds its
                            ' angular offset saA and rTrue(0.9) passes. bestAng then stores that
                            ' candidate's bearing.
                            If (bestAng > saA) And rTrue(0.9) Then
                                bestKyori = rKyori
                                rFi = rEAtID
                                rSide = 1 - tcnt
                                rAtID = rEid
                                bestAng = rAng
                            End If
                            sKa(VV, -1)
                            ' An enemy found in range loses E_EneBeyFlg for this tick, which
                            ' blocks KaifukuSyori from repairing it later in the tick.
                            UD(rEid).E_EneBeyFlg = False
                        End If
                    Next
                    Select Case rFi
                        Case 0, 1
                            BeamNewAdd(.Ui(iUn), rRndCI(5, 5), UAS_iU.oVec.Vec.Now, UD(rAtID).oVec.Vec.Now)
                        Case 2
                            MissileNewAdd(.Ui(iUn), bestAng)
                    End Select
                Next
            End With
            tusn = 1 - tusn
        Next
    End Sub

    ''' <summary>
    ''' Tests whether unit edi is inside one of sti's weapon bands. Band radii are RanPer × C_RangN
    ''' from SMst1 for the shooter's side and B_SID. The distance is tried against band 2, then 1,
    ''' then 0. For example, radii 1000, 600 and 300 with a distance of 500 give band 1. Outputs are
    ''' written only on success, which is why the caller presets rEAtID to -1.
    ''' </summary>
    Public Sub UnitAtoBAttackSerch(sti As Integer, edi As Integer, ByRef rEi As Integer, ByRef rKyori As Single, ByRef rAtID As Integer, ByRef rAng As Single)
        xy1_2toAngle_Pos(UD(sti).oVec.Vec.Now, UD(edi).oVec.Vec.Now, serAng, serKyori)
        With UD(sti)
            serRan(0) = SMst1(.A_Side, .B_SID).Range(0).RanPer * C_RangN
            If serKyori > serRan(0) Then Exit Sub
            For i = 1 To 2
                serRan(i) = SMst1(.A_Side, .B_SID).Range(i).RanPer * C_RangN
            Next

            If serKyori < serRan(2) Then serRID = 2 : GoTo ken
            If serKyori < serRan(1) Then serRID = 1 : GoTo ken
            If serKyori < serRan(0) Then serRID = 0 : GoTo ken
ken:

            Dim Angle As Single = SMst1(.A_Side, .B_SID).Range(serRID).RanA5

            Dim chk As Boolean = False

            ' Bands 0 and 1 also need the bearing within ±RanA5 of the heading; band 2 accepts any
            ' bearing.
            If serRID < 2 Then

                serASE(0) = .oVec.Vec.Ang - Angle
                serASE(1) = .oVec.Vec.Ang + Angle

                If rMinInMax(serAng, serASE(0), serASE(1), 0) Then chk = True
            Else
                chk = True
            End If

            If chk Then
                rEi = edi
                rKyori = serKyori
                rAtID = serRID
                rAng = serAng
            End If
        End With
    End Sub


    ''' <summary>
    ''' Multiplies the MaxSpeed cap in UMove0; a value of 1 leaves speeds unchanged.
    ''' </summary>
    Public DebugMoveSpeedby As Single = 1
    ''' <summary>
    ''' Each unit whose B_AttPow(1) is below 0 fires a beam at a random unit of the other side. The
    ''' end point is pulled in to where the ray enters TV(0), if it does. An explosion is added
    ''' there and the counter is refilled. Then the screen is redrawn once and the elapsed ticks are
    ''' printed.
    ''' </summary>
    Public Sub TestMove()

        Dim ue As vXyz
        Dim st0 As Integer = Environment.TickCount, treg As Integer


        For i = 0 To UBound(UD)
            With UD(i)
                If UD(i).B_AttPow(1) < 0 Then
                    Dim inai As Integer = i
                    With UDst(1 - UD(inai).A_Side)
                        Dim edati As Integer = rRndCI(.cnt, .st)

                        Dim bV As VectorD = UD(inai).oVec.Vec
                        Dim attV As VectorD = UD(edati).oVec.Vec
                        If CalcColPos_2DCircleRay_Bef(TV(0).Vec, bV.Now, attV.Now, ue) Then attV.Now = ue
                        BeamNewAdd(inai, rRndCI(5, 5), bV.Now, attV.Now)
                        BombNewAdd(rRndCI(3, 1), rRndCI(6, 0), attV.Now)
                        UD(inai).B_AttPow(1) = GC.B_AttPMax
                    End With
                End If
            End With
        Next

        treg = Environment.TickCount
        My.Forms.f_20Battle.comGifDispBef()

        Dim spt As Integer = treg - st0
        Debug.Print(spt)
    End Sub


    ''' <summary>
    ''' Every point of the segment lies within its own length of p2Pos. So an object farther than
    ''' that from the end is rejected before the ray is solved, and a ray that enters the object
    ''' past p2Pos is no hit. Callers read rPos only when True comes back.
    ''' </summary>
    Public Function CalcColPos_2DCircleRay_Bef(pOVec As VectorD, p1Pos As vXyz, p2Pos As vXyz, ByRef rPos As vXyz) As Boolean
        CCP_Vxy.x = p2Pos.x - p1Pos.x
        CCP_Vxy.y = p2Pos.y - p1Pos.y
        CCP_r = Math.Sqrt(CCP_Vxy.x * CCP_Vxy.x + CCP_Vxy.y * CCP_Vxy.y)
        If CircleColli_Pos(pOVec.Now, pOVec.r, p2Pos, CCP_r) = False Then Exit Function
        ' AndAlso skips the R2D_t1 test when the solver returns False, so t1 left over from an
        ' earlier call is not read.
        CalcColPos_2DCircleRay_Bef = CalcColPos_2DCircleRay(pOVec.Now.x, pOVec.Now.y, pOVec.r, p1Pos.x, p1Pos.y, CCP_Vxy.x, CCP_Vxy.y, CCP_rP1.x, CCP_rP1.y, CCP_rP2.x, CCP_rP2.y) AndAlso R2D_t1 <= CCP_r
        rPos = CCP_rP1
    End Function

    ''' <summary>
    ''' Solves |a + t·v − o| = r for a unit direction v, with a measured from the centre: t = −(a·v)
    ''' ± sqrt((a·v)² − |a|² + r²). A negative root means the start is inside the circle or the
    ''' circle lies behind, and either case returns False. For example, a circle at (10, 0) with r =
    ''' 2 and a ray from (0, 0) along (1, 0) gives a·v = −10 and s = 4, so t1 = 8 and t2 = 12, with
    ''' entry at (8, 0).
    ''' </summary>
    Public Function CalcColPos_2DCircleRay(ByVal ox As Single, ByVal oy As Single, ByVal r As Single, _
                                           ByVal ax As Single, ByVal ay As Single, _
                                           ByVal vx As Single, ByVal vy As Single, _
                                           ByRef outC1x As Single, ByRef outC1y As Single, _
                                           ByRef outC2x As Single, ByRef outC2y As Single) As Boolean
        Dim possibility As Boolean = False

        If r < 0.0F Then Exit Function

        If vx = 0.0F And vy = 0.0F Then Exit Function

        ax = ax - ox
        ay = ay - oy

        R2D_len = Math.Sqrt(vx * vx + vy * vy)
        vx = vx / R2D_len
        vy = vy / R2D_len

        R2D_dotAV = ax * vx + ay * vy
        R2D_dotAA = ax * ax + ay * ay
        R2D_s = R2D_dotAV * R2D_dotAV - R2D_dotAA + r * r

        ' A near-zero discriminant is treated as exactly 0, so a grazing ray counts as touching at
        ' one point instead of being lost to rounding.
        If Math.Abs(R2D_s) < 0.000001F Then R2D_s = 0.0F

        If R2D_s < 0.0F Then Exit Function

        R2D_sq = Math.Sqrt(R2D_s)
        R2D_t1 = -R2D_dotAV - R2D_sq
        R2D_t2 = -R2D_dotAV + R2D_sq

        If R2D_t1 < 0.0F Or R2D_t2 < 0.0F Then Exit Function

        outC1x = ax + R2D_t1 * vx + ox
        outC1y = ay + R2D_t1 * vy + oy
        outC2x = ax + R2D_t2 * vx + ox
        outC2y = ay + R2D_t2 * vy + oy

        possibility = True

        Return possibility
    End Function
    ''' <summary>
    ''' Intermediates of the last ray solve. CalcColPos_2DCircleRay_Bef reads R2D_t1 right after
    ''' each call.
    ''' </summary>
    Dim R2D_ As Integer, R2D_len As Single, R2D_dotAV As Single, R2D_dotAA As Single, R2D_s As Single, R2D_sq As Single, R2D_t1 As Single, R2D_t2 As Single
    ''' <summary>
    ''' Band radii and the bearing window for UnitAtoBAttackSerch.
    ''' </summary>
    Dim serRan(2), serASE(1) As Single
End Module
