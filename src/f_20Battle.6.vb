' Handles mouse input and drawing for the battle view in iBack. A mouse move turns the cursor into
' a map position as (screen - disPos) × pr_1_Dfby + DGen. While no drag is active, that position
' is hit-tested with Chk_Now_Mid_Last, and during a drag the chosen action is applied: panning,
' moving a destination, turning the attack arrow or moving a route point. The selection fields
' clNML, clSide, clrFno and clUDi are shared state, set on hover and reset by ClClear on mouse up.
' Every change to GC.Dfby must be followed by Dfby_Izon so pr_1_Dfby and pr_haPos match before
' comGifDispBef redraws.
Imports privaza.m_3DMapJikken
Partial Public Class f_20Battle
    Inherits Form

    Private Sub iBack_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iBack.MouseMove
        If pr_TutoFlg Then
            Exit Sub
        End If

        ' SelJ is reset on every move, including the moves that change nothing else.
        SelJ = -1
        Dim scr0 As Single = 0.95
        Dim scr1 As Single = 1.05
        Dim pass As Boolean = True

        ' A pinned panel (pin value not 0) stays as it is, and nothing changes during a drag.
        ' Otherwise the panel is shown only while the cursor is over its area.
        If GC.A_PinVS = 0 And drFlg = 0 Then
            Dim o As Panel = paVs
            If rPosInObj(e.X, e.Y, paVs, 1) Then
                o.Visible = True
                DispData()
                ' buReset sits just below paVs, so it is moved to the panel's current height after
                ' DispData has filled the panel.
                buReset.Top = paVs.Height
            Else
                o.Visible = False
            End If
            o = Nothing
        End If

        If GC.A_PinCom = 0 And drFlg = 0 Then
            Dim o As Panel = paCom
            If rPosInObj(e.X, e.Y, paCom, 1) Then
                o.Visible = True
            Else
                o.Visible = False
            End If
            o = Nothing
        End If

        If ZdrFlg = 0 And drFlg = 0 Then
            Dim o As PictureBox = iZoom0
            If rPosInObj(e.X, e.Y, iZoom0, 1) Then
                o.Visible = True
            Else
                o.Visible = False
            End If
            o = Nothing

            Dim p As PictureBox = iZoom1
            If rPosInObj(e.X, e.Y, iZoom1, 1) Then
                p.Visible = True
            Else
                p.Visible = False
            End If
            p = Nothing
        End If

        ' Hover hit-testing runs only when no drag is active and reTiming(3) allows it, which
        ' limits how often the work is done. The selection it sets is what the drag branches below
        ' act on.
        If drFlg = 0 Then
            If reTiming(3) Then
                Dim msg As String = ""
                Dim p0 As vXyz
                ' These steps are the inverse of the drawing transform: subtract disPos, divide by
                ' the zoom (multiply by pr_1_Dfby), then add the view centre DGen.
                SetClPos(p0, e)
                sKaPos(p0, disPos, -1)
                sJoPos(p0, pr_1_Dfby)
                sKaPos(p0, GC.DGen, 1)
                Chk_Now_Mid_Last(p0)

                ' While bTimer runs, the timer redraws the view. When it is stopped, the hover
                ' redraw is done here.
                If Not bTimer.Enabled Then
                    comGifDispBef()
                End If

                If lZa.Visible Then
                    sKa(msg, "座標　X: " & fRound(p0.x, 0) & "  Y: " & fRound(p0.y, 0) & NL(1))

                    With UD(0)
                        sKa(msg, "0座標　X: " & fRound(.oVec.Vec.Now.x, 0) & "  Y: " & fRound(.oVec.Vec.Now.y, 0) & NL(1))
                    End With

                    sKa(msg, "side: " & clSide & " Fno: " & clFNo & " Udi: " & clUDi & " clNML: " & clNML & NL(1))

                    ' For a route-point hit (clNML 1), clUDi holds a route point index rather than
                    ' a unit index, so the ship count is skipped.
                    If clUDi > -1 And clNML <> 1 Then
                        sKa(msg, UD(clUDi).D_Ships(1) & "隻")
                    End If

                    sKa(msg, "clAsi:" & clAsi)
                    lZa.Text = msg
                End If
            End If
        End If

        ' The current pointer position is stored on every move, also before a drag starts.
        ' drPos(0) and clDrP(0) are the press position the drag deltas are measured from.
        SetClPos(drPos(1), e)
        SetClDr(clDrP(1), e)

        ' Outside mode 2, a hover on the other side's items is dropped, so it cannot be dragged.
        If zPMode <> 2 And clSide <> GC.PSide Then
            clNML = -1
            clSide = -1
            pr_clSide = clSide
        End If

        ' A drag over empty space pans the view and stops chasing a unit. The new centre is mGen
        ' minus the pointer travel in map units. Example: a drag of 40 px right at Dfby 0.5 moves
        ' DGen 80 map units left of mGen.
        If drFlg = 1 And iKirikae0.Tag = 0 And clNML = -1 Then
            ChkChaseFalse()
            pr_mChaseUID = -1
            '加速線  移動開始時
            If reTiming(3) Then
                GC.DGen = fKaPos(mGen, fJoPos(fKaPos(drPos(1), drPos(0), -1), pr_1_Dfby), -1)
                DGenTotonoe()
                AnchorD.Pos = GC.DGen
                l2Disp()
                comGifDispBef()
            End If
        End If

        ' okFlg allows editing of the player's own side when zPMode is below 2, and of any side in
        ' mode 2.
        Dim okFlg As Boolean = (clSide = GC.PSide And zPMode < 2) Or zPMode = 2

        ' Dragging the attack arrow (clNML 3). Because pass is True, this runs on every move
        ' event, not only when reTiming(2) allows it.
        If drFlg = 1 And clNML = 3 Then
            If reTiming(2) Or pass Then
                Dim mNow As vXyz
                SetClPos(mNow, e)
                sKaPos(mNow, disPos, -1)
                sJoPos(mNow, pr_1_Dfby)
                sKaPos(mNow, GC.DGen, 1)

                Dim o As UnitData = UD(UCoi0(pr_HC_FNo).st)
                ' If the fleet's first unit has no ships left, the loop leaves o at the last unit
                ' in st..st+cnt that still has ships.
                If o.D_Ships(1) = 0 Then
                    For i As Integer = UCoi0(pr_HC_FNo).st To UCoi0(pr_HC_FNo).st + UCoi0(pr_HC_FNo).cnt
                        If UD(i).D_Ships(1) > 0 Then
                            o = UD(i)
                        End If
                    Next
                End If

                ' The fleet heading LAng becomes the angle from its destination to the cursor.
                ' JinSet then lays out each unit's own destination around the reference
                ' destination with spacing factor 1.5, and each unit's mAng is pointed from Now to
                ' its new Last.
                xy1_2toAngleNomi_Pos(o.oVec.Vec.Last, mNow, o.oVec.Vec.LAng)
                With o
                    For i As Integer = UCoi0(pr_HC_FNo).st To UCoi0(pr_HC_FNo).st + UCoi0(pr_HC_FNo).cnt
                        With UD(i)
                            JinSet(o.oVec.Vec, o.oVec.Vec.Last, .oVec.Vec, o.oVec.Vec.LAng, .oVec.Vec.Last, 1.5)
                            .oVec.Vec.LAng = o.oVec.Vec.LAng
                            xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.Last, .oVec.Vec.mAng)
                        End With
                    Next
                End With

                SetRoutData(pr_HC_FNo)
                comGifDispBef()
            End If
            ' Keeps the arrow drawn for 20 more frames after the drag, since comGifDispBef counts
            ' pr_HougakuCnt down by 1 per frame.
            pr_HougakuCnt = 20
        ElseIf drFlg = 1 And (clNML = 2 Or clNML = 0) And okFlg Then
            If reTiming(3) Then
                Dim oLead As UnitData = UD(UCoi0(clrFno).st)
                With oLead

                    clUDi = UCoi0(clrFno).st

                    '進行方向線の描画
                    .oVec.Vec.Last = fKaPos(fJoPos(fKaPos(drPos(1), disPos, -1), pr_1_Dfby), GC.DGen, 1)

                    Dim mAng As Integer
                    Dim lDisAb As Integer

                    xy1_2toAngle_Pos(.oVec.Vec.Now, .oVec.Vec.Last, mAng, lDisAb)
                    Dim mMode As Integer = 1
                    Dim onoff As Boolean = True
                    If onoff Then
                        Dim lAng As Integer = CInt(.oVec.Vec.Ang)
                        ' paraKyori is a map distance taken from the side and ship type's range
                        ' entry. A destination closer than this gives move mode 0 and keeps the
                        ' current heading Ang; a farther one gives mode 1 and faces along the
                        ' path.
                        paraKyori = SMst1(clSide, .B_SID).Range(2).RanPer * C_RangN
                        If lDisAb < paraKyori Then
                            mMode = 0
                        Else
                            lAng = mAng
                            mMode = 1
                        End If

                        For i As Integer = UCoi0(clrFno).st To UCoi0(clrFno).st + UCoi0(clrFno).cnt
                            UD(i).A_ModeMove = mMode

                            ' Only a drag started on the current position (clNML 0) writes the new
                            ' heading into every unit. The midpoint Midd is reset in both cases,
                            ' so each route becomes straight.
                            If clNML = 0 Then
                                With UD(i)
                                    If True Then
                                        .oVec.Vec.LAng = lAng
                                    End If
                                    .oVec.Vec.Midd = fJoPos(fKaPos(.oVec.Vec.Now, .oVec.Vec.Last, 1), 0.5)
                                End With
                            End If
                            With UD(i)
                                .oVec.Vec.Midd = fJoPos(fKaPos(.oVec.Vec.Now, .oVec.Vec.Last, 1), 0.5)
                            End With
                        Next
                        ' The lead keeps lAng, and the formation pass below uses it as the
                        ' reference heading for all units.
                        .oVec.Vec.LAng = lAng
                    End If

                    With UCoi0(clrFno)
                        For i As Integer = .st To .st + .cnt
                            With UD(i)
                                ' After JinSet each unit has its own Last, so the distance and
                                ' move mode are worked out again per unit. A unit can be in mode 0
                                ' while the lead is in mode 1.
                                JinSet(oLead.oVec.Vec, oLead.oVec.Vec.Last, .oVec.Vec, oLead.oVec.Vec.LAng, .oVec.Vec.Last, 1.5)
                                xy1_2toAngle_Pos(.oVec.Vec.Now, .oVec.Vec.Last, mAng, lDisAb)

                                If lDisAb < paraKyori Then
                                    xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.Last, .oVec.Vec.mAng)
                                    mMode = 0
                                Else
                                    mMode = 1
                                End If
                                UD(i).A_ModeMove = mMode
                            End With
                        Next
                    End With

                    SetRoutData(clrFno)
                    NextPosSet(clrFno)

                    ' Automatic zoom while dragging. If the destination leaves the outer box (90%
                    ' of the screen), the view zooms out by 0.95. If it is back inside the inner
                    ' box (60%), the view zooms in by 1.05, but only while Dfby is below
                    ' pr_LMotoby. Example: from 1 to 0.9025, the zoom-ins give 0.9476, 0.995 and
                    ' 1.0447, then stop.
                    If Not AreaInPosAndr(pr_LOutPos, .oVec.Vec.Last, .oVec.Vec.Dsipr) Then
                        kaasorugamengaisyori(scr0)
                    ElseIf pr_LMotoby > GC.Dfby And AreaInPosAndr(pr_LInPos, .oVec.Vec.Last, .oVec.Vec.Dsipr) Then
                        kaasorugamengaisyori(scr1)
                    End If

                    comGifDispBef()
                End With
            End If
        ElseIf drFlg = 1 And clNML = 1 And okFlg Then
            With UD(UCoi0(clrFno).st)
                mdisMidd = fKaPos(mMidd, fKaPos(fJoPos(fKaPos(drPos(1), disPos, -1), pr_1_Dfby), GC.DGen, 1), -1)
                sJo(byP, byPN)
                .oVec.Vec.Midd = fKaPos(fJoPos(mdisMidd, byP), fKaPos(fJoPos(fKaPos(drPos(1), disPos, -1), pr_1_Dfby), GC.DGen, 1), 1)

                If lZa.Visible Then
                    Dim msg As String = ""
                    sKa(msg, "座標　X: " & fRound(.oVec.Vec.Midd.x, 0) & "  Y: " & fRound(.oVec.Vec.Midd.y, 0) & NL(1))
                    sKa(msg, "side: " & clSide & " Fno: " & clFNo & " Udi: " & clUDi & " clNML: " & clNML)

                    lZa.Text = msg
                End If

                If Not AreaInPosAndr(pr_LOutPos, .oVec.Vec.Midd, .oVec.Vec.Dsipr) Then
                    kaasorugamengaisyori(scr0)
                ElseIf pr_LMotoby > GC.Dfby And AreaInPosAndr(pr_LInPos, .oVec.Vec.Midd, .oVec.Vec.Dsipr) Then
                    kaasorugamengaisyori(scr1)
                End If
            End With

            SetRoutData(clrFno)
            comGifDispBef()
        End If

        ' When iKirikae0.Tag is 1, a drag adds a random explosion at the cursor's map position,
        ' plus a beam to it from a randomly picked unit index, instead of issuing commands.
        If drFlg = 1 And iKirikae0.Tag = 1 Then
            If reTiming(3) Then
                Dim ClPos, BomPos, disXY As vXyz
                SetClPos(ClPos, e)
                disXY.x = disPos.x
                disXY.y = disPos.y
                sKaPos(ClPos, disXY, -1)
                ClPos = fJoPos(ClPos, pr_1_Dfby)
                BomPos = fKaPos(ClPos, GC.DGen, 1)

                BombNewAdd(rRndCI(4, 0), rRndCI(6, 0), BomPos)

                Dim tUI As Integer = rRndCI(UBound(UD), 0)

                BeamNewAdd(tUI, rRndCI(0, 1), UD(tUI).oVec.Vec.Now, BomPos)
                comGifDispBef()
            End If
        End If
    End Sub

    '拡縮倍率
    Sub kaasorugamengaisyori(ByVal pby As Single)
        ' The zoom is scaled by pby and clamped to ZMin..ZMax, so repeated calls stop at the
        ' limits. The derived values are refreshed, and the view centre is set back to mGen.
        sJo(GC.Dfby, pby)
        rMinMax(GC.Dfby, ZMin, ZMax)

        Dfby_Izon()
        DGenTotonoe()
        GC.DGen = mGen
    End Sub

    ''' <summary>
    ''' Hit-tests a map point in a fixed order of priority: attack arrows (3), unit destinations (2)
    ''' and positions (0), fleet route points (1), then obstacles. The first hit sets the selection
    ''' fields and returns True. No hit leaves everything at -1 and returns False.
    ''' </summary>
    Private Function Chk_Now_Mid_Last(ByVal pPos As vXyz) As Boolean
        Dim flg As Boolean = False
        Dim re As Boolean = False

        ClClear()

        For i As Integer = 0 To UBound(UCoi0)
            Dim o As UnitData = UD(UCoi0(i).st)
            If o.D_Ships(1) = 0 Then
                For j As Integer = UCoi0(i).st To UCoi0(i).st + UCoi0(i).cnt
                    If UD(j).D_Ships(1) > 0 Then
                        o = UD(j)
                    End If
                Next
            End If

            If o.D_Ships(1) > 0 Then
                ' The arrow point is Last + Dxy(LAng) × AroBey, because the Dfby and pr_1_Dfby
                ' factors cancel. This is the same point comGifDispBef draws the arrow at. The hit
                ' radius is multiplied by pr_1_Dfby, so it stays the same size on screen at any
                ' zoom.
                Dim zahyou As vXyz = Dxy(CInt(o.oVec.Vec.LAng))
                sJoPos(zahyou, GC.Dfby * AroBey)
                sJoPos(zahyou, pr_1_Dfby)
                sKaPos(zahyou, o.oVec.Vec.Last, 1)
                If m_frm0.rePosTrue(pPos, zahyou, Flr(1) * pr_1_Dfby * 0.5) Then
                    clNML = 3 '攻撃向き
                    flg = True
                End If

                If flg Then
                    clSide = o.A_Side
                    clFNo = o.A_FNo
                    clrFno = o.A_rFNo

                    pr_clSide = clSide
                    pr_clrFno = clrFno

                    clUDi = UCoi0(i).st
                    re = True
                    Return re
                End If
            End If
        Next

        For i As Integer = 0 To UBound(UDi2)
            With UD(UDi2(i))
                If .D_Ships(1) > 0 Then
                    ' Destination and position radii Flr(1) and Flr(0) are in map units and are
                    ' not scaled by zoom. If both match, the position test runs second, so clNML
                    ' ends as 0.
                    If m_frm0.rePosTrue(pPos, .oVec.Vec.Last, Flr(1)) Then
                        clNML = 2 '移動方向(最高Z)
                        flg = True
                    End If

                    If m_frm0.rePosTrue(pPos, .oVec.Vec.Now, Flr(0)) Then
                        clNML = 0 '移動方向(最低Z)
                        flg = True
                    End If
                    If flg Then
                        clSide = .A_Side
                        clFNo = .A_FNo
                        clrFno = .A_rFNo

                        pr_clSide = clSide
                        pr_clrFno = clrFno

                        clUDi = UDi2(i)
                        re = True
                        Return re
                    End If
                End If
            End With
        Next

        ' FD and UCoi0 are indexed by the same fleet number. A fleet counts only while its first
        ' unit still has ships.
        For i As Integer = 0 To UBound(FD)
            If UD(UCoi0(i).st).D_Ships(1) > 0 Then
                With FD(i)
                    Dim j As Integer
                    For j = 1 To 9
                        ' Route points 1..9 are tested. Exit For leaves j at the matched point,
                        ' and that index is stored in clUDi below.
                        If m_frm0.rePosTrue(pPos, .D_RDat.Pos(j), Flr(1) * pr_1_Dfby) Then
                            clNML = 1 '所属陣地
                            flg = True
                            Exit For
                        End If
                    Next

                    If flg Then
                        clSide = FD(i).A_Side
                        clFNo = FD(i).A_FNo
                        clrFno = i

                        pr_clSide = clSide
                        pr_clrFno = clrFno

                        clUDi = j
                        re = True
                        Return re
                    End If
                End With
            End If
        Next

        For j As Integer = 0 To UBound(AstD)
            With AstD(j)
                ' An obstacle hit sets only clAsi. clNML stays -1, so the drag branches treat it
                ' like empty space and pan.
                If m_frm0.rePosTrue(pPos, .Vec.Now, .Vec.r * 1.5) Then
                    clAsi = j
                    flg = True
                End If
            End With

            If flg Then
                re = True
                Return re
            End If
        Next

        Return re
    End Function

    ''' <summary>
    ''' Resets all selection fields to -1, meaning nothing is selected. clJSide and clJFNo are left
    ''' as they are.
    ''' </summary>
    Private Sub ClClear()
        clNML = -1
        clSide = -1
        clFNo = -1
        clUDi = -1
        clrFno = -1
        clAsi = -1
    End Sub

    ''' <summary>
    ''' Stores mGen as an offset from the rotation centre GC.BCGen. It must run before ZahyouKaiten,
    ''' which rotates this stored offset.
    ''' </summary>
    Sub ZahyouKaiten0()
        mGen0.x = mGen.x - GC.BCGen.x
        mGen0.y = mGen.y - GC.BCGen.y
    End Sub

    Sub ZahyouKaiten(ByVal pAng As Single)
        Dim ret As vXyz
        ' The rotated offset is added back to BCGen, so DGen turns about BCGen by pAng, measured
        ' from the position saved by ZahyouKaiten0.
        Kaiten(mGen0, pAng, ret)
        GC.DGen.x = ret.x + GC.BCGen.x
        GC.DGen.y = ret.y + GC.BCGen.y
    End Sub

    Private Sub buReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buReset.Click
        ' Disposes this form and opens a new battle form through f_20Show.
        Me.Dispose()
        f_20Show()
    End Sub

    ''' <summary>
    ''' Straightens every route of fleet clFNo by putting Midd halfway between Now and Last. It then
    ''' rebuilds the route points, plays a sound and redraws.
    ''' </summary>
    Private Sub RoutStraight()
        For j As Integer = UCoi0(clFNo).st To UCoi0(clFNo).st + UCoi0(clFNo).cnt
            With UD(j)
                .oVec.Vec.Midd.x = (.oVec.Vec.Now.x + .oVec.Vec.Last.x) * 0.5
                .oVec.Vec.Midd.y = (.oVec.Vec.Now.y + .oVec.Vec.Last.y) * 0.5
            End With
        Next j
        SetRoutData(clFNo)

        m_Music.se_Qui("900", 1)
        comGifDispBef()
    End Sub

    ''' <summary>
    ''' Returns True only when paVs, paCom and paJin are all visible.
    ''' </summary>
    Function ChkSubPanel()
        Dim re As Boolean = True

        If Not paVs.Visible Then
            re = False
        End If
        If Not paCom.Visible Then
            re = False
        End If
        If Not paJin.Visible Then
            re = False
        End If
        Return re
    End Function

    Private Sub iBack_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iBack.MouseUp
        If pr_TutoFlg Then
            Exit Sub
        End If

        Dim mZCom As Boolean = False
        If zPMode >= 2 Then
            mZCom = True
        End If
        ' Releasing the left button restarts bTimer at GC.TimerInterval, unless the interval has
        ' reached C_TimMax.
        If e.Button = MouseButtons.Left Then
            If GC.TimerInterval < C_TimMax Then
                lCTime.Text = GC.TimerInterval
                bTimer.Enabled = True
                bTimer.Interval = GC.TimerInterval
            End If
        End If

        ' The right-button actions run only when chkMove over clDrP passes, which separates a
        ' click from a drag. On empty space, the sub panels are closed if all three are open, and
        ' otherwise opened for the last remembered side.
        If chkMove(clDrP, 5, 300) And e.Button = MouseButtons.Right Then
            If clNML = -1 Then
                m_Music.se_Pyui()
                ' The empty Then branch means the remembered side and fleet are updated only when
                ' the player may command clSide.
                If zPMode <> 2 And clSide <> GC.PSide Then
                Else
                    mm_clSide = clSide
                    mm_clrFno = clJFNo
                End If

                If ChkSubPanel() Then
                    f_2SubWindowOpenClose(0)
                    VisiJin_tf(paVs.Visible)
                Else
                    PaComChange(1)
                    PaVSChange(1)
                    jFnReset(mm_clSide)
                    prSelSide = mm_clSide
                    ResetjFnClick()
                    VisiJin_tf(True)
                End If
            End If
        End If

        If chkMove(clDrP, 5, 300) And e.Button = MouseButtons.Left Then
            ' A click on a destination marker shows the attack arrow for 40 frames, unless an
            ' arrow is already counting down.
            If clNML = 2 And pr_HougakuCnt = 0 Then
                pr_HougakuCnt = 40
                pr_HC_FNo = clrFno
            End If

            ' This is the map point under the press position, computed from mGen with the same
            ' inverse transform used in MouseMove. It becomes the zoom anchor only if it lies
            ' inside B_MapArea.
            Dim mdPos As vXyz = fKaPos(mGen, fJoPos(fKaPos(disPos, clDrP(0).Pos, -1), pr_1_Dfby), -1)
            If PosInPosEn(B_MapArea, mdPos) Then
                AnchorD.Pos = mdPos
                comGifDispBef()
            End If

            ' Any hit with clNML 0 or higher on the player's side opens that fleet's panel. In
            ' zPMode 2 or above, this works for any side.
            If (clNML >= 0 Or clNML >= 2) And (clSide = GC.PSide Or mZCom) Then
                clJSide = clSide
                clJFNo = clrFno
                VisiJin()
            End If
        End If

        ' The selection and both drag flags are cleared here, so the next move hit-tests again
        ' from a clean state.
        ClClear()
        drFlg = 0
        ZdrFlg = 0
    End Sub

    ''' <summary>
    ''' Recomputes every value derived from GC.Dfby. Example: Dfby 0.25 gives pr_1_Dfby 4, so a
    ''' disPos of (400,300) becomes pr_haPos (1600,1200) in map units.
    ''' </summary>
    Sub Dfby_Izon()
        pr_sby = Gby.sby * GC.Dfby
        pr_fby = Gby.fby * GC.Dfby
        pr_1_Dfby = 1 / GC.Dfby
        pr_haPos = fJoPos(disPos, pr_1_Dfby)
    End Sub

    ''' <summary>
    ''' The battle view drawn into iBack: obstacles, ships and flags, the player's routes and destinations, missiles, beams,
    ''' explosions and the zoom anchor. A point is drawn at (map - (DGen - pr_haPos)) × Dfby, the inverse of iBack_MouseMove.
    ''' The animation counters of beams, bombs and missiles run down here; a missile at -1 leaves the collision table.
    ''' </summary>
    Public Sub comGifDispBef()
        ' The new frame is drawn into a new bitmap and swapped in at the end. The previous image
        ' is disposed only after iBack holds the new one.
        Dim bm As New Bitmap(iBack.Width, iBack.Height)
        Dim old As Image = iBack.Image
        Dim Gen As vXyz
        g = Graphics.FromImage(bm)

        '追跡
        If GC.A_ChaseUID > -1 Then
            GC.DGen = UD(GC.A_ChaseUID).oVec.Vec.Now
            DGenTotonoe()
            AnchorD.Pos = GC.DGen
        End If
        pr_tP = fKaPos(GC.DGen, pr_haPos, -1)                                   '画面左上のマップ座標
        Gen = fJoPos(pr_tP, GC.Dfby)
        '目的地ドラッグの自動ズーム用　外側は画面の9割　内側は6割
        pr_tBP = fJoPos(disWH, pr_1_Dfby)
        ' pr_tBP is the screen size in map units. The outer box is inset 5% on each side, leaving
        ' 90%; the inner box is inset 20%, leaving 60%.
        pr_LOutPos.LT = fKaPos(pr_tP, fJoPos(pr_tBP, 0.05))
        pr_LOutPos.WH = fJoPos(pr_tBP, 0.9)
        pr_LInPos.LT = fKaPos(pr_tP, fJoPos(pr_tBP, 0.2))
        pr_LInPos.WH = fJoPos(pr_tBP, 0.6)

        '障害物
        For i As Integer = 0 To UBound(AstD)
            With AstD(i)
                If .GID > -1 Then
                    ' Only obstacles with GID above 1 rotate. They advance by nAng × mAng per
                    ' frame, wrapped to 0..360.
                    If .GID > 1 Then .Vec.Ang = fPlMod(.Vec.Ang, .Vec.nAng * .Vec.mAng, 360)
                    Common_GifDisp_Pos(g, GAst(.GID), fJoPos(.Vec.Now, GC.Dfby), .Vec.Ang, GC.Dfby, Gen)
                End If
            End With
        Next

        '艦と旗 全滅した部隊は薄く
        For i As Integer = 0 To UBound(UD)
            With UD(i)
                ' Units that have never had ships are skipped. A destroyed unit (D_Ships(1) 0) is
                ' still drawn, at 0.3 opacity. The drawing scale shrinks with the share of ships
                ' left, bounded below by Minby through reByMin.
                If .D_Ships(0) > 0 Then
                    pr_P0 = fJoPos(.oVec.Vec.Now, GC.Dfby)
                    pr_by = pr_sby * reByMin(.D_Ships(1), .D_Ships(0), Minby)
                    pr_toukado = 1
                    If .D_Ships(1) = 0 Then pr_toukado = 0.3
                    Common_GifDisp_Pos(g, GShip(.A_Side, .oVec.GID), pr_P0, .oVec.Vec.Ang, pr_by, Gen, False, pr_toukado)
                    If .oVec.FlagID > -1 Then Common_GifDisp_Pos(g, GFlag(.A_Side, .oVec.FlagID), pr_P0, .oVec.Vec.Ang, pr_by, Gen, False, pr_toukado)
                End If
            End With
        Next

        '命令できる艦隊の航路と目的地　航路点は当たり判定と同じく画面上で一定の大きさ
        For i As Integer = 0 To UBound(FD)
            With UD(UCoi0(i).st)
                ' Routes and destinations are drawn only for fleets of the player's side (or any
                ' side in mode 2) that still have ships. Route markers use scale 1, so they keep
                ' one size on screen.
                If (.A_Side = GC.PSide Or zPMode = 2) And FlShips(.A_Side, .A_FNo, 1) > 0 Then
                    For j As Integer = 1 To 9
                        Common_GifDisp_Pos(g, GRout, fJoPos(FD(i).D_RDat.Pos(j), GC.Dfby), FD(i).D_RDat.neAng(j), 1, Gen)
                    Next
                    Common_GifDisp_Pos(g, GLast(.A_Side, .A_FNo), fJoPos(.oVec.Vec.Last, GC.Dfby), .oVec.Vec.LAng, pr_fby, Gen)
                End If
            End With
        Next
        '攻撃向きの矢印　目的地を選んだ後しばらくとドラッグ中　これも画面上で一定の大きさ
        If pr_HougakuCnt > 0 Then
            With UD(UCoi0(pr_HC_FNo).st).oVec.Vec
                pr_P1 = fKaPos(.Last, fJoPos(Dxy(CInt(.LAng)), AroBey))
                Common_GifDisp_Pos(g, GArrow, fJoPos(pr_P1, GC.Dfby), .LAng, 1, Gen)
            End With
            ' The arrow counter drops by one per drawn frame and stops showing at 0.
            sKa(pr_HougakuCnt, -1)
        End If

        'ミサイル
        For i As Integer = 0 To UBound(MisD)
            With MisD(i)
                If .AniID > -1 Then
                    Common_GifDisp_Pos(g, GMis(.Side, .MiID), fJoPos(.oVec.Vec.Now, GC.Dfby), .oVec.Vec.Ang, GC.Dfby, Gen)
                    ' A missile's AniID counts down each frame. When it reaches -1, its entry in
                    ' KoAr at MisStI + i is switched off.
                    sKa(.AniID, -1)
                    If .AniID = -1 Then KoAr(MisStI + i).rflg = False
                End If
            End With
        Next
        'ビーム
        For i As Integer = 0 To UBound(beD)
            With beD(i)
                If .AniID > -1 Then
                    ' Each beam is drawn in a colour picked at random per frame from the side's
                    ' beColor entries, so beams flicker.
                    p = New Pen(beColor(.Side, rRndCI(1, 0)), 1)
                    Com_Line(g, p, fKaPos(fJoPos(.Pos, GC.Dfby), Gen, -1), fKaPos(fJoPos(.Pos2, GC.Dfby), Gen, -1))
                    sKa(.AniID, -1)
                End If
            End With
        Next
        '爆発
        For i As Integer = 0 To UBound(bomD)
            With bomD(i)
                If .AniID > -1 Then
                    ' AniID selects the explosion frame and counts down to -1. The rotation is
                    ' random on each frame.
                    Common_GifDisp_Pos(g, GBomb(.BomID, .AniID), fJoPos(.Pos, GC.Dfby), rRndCI(45, 0), pr_sby, Gen)
                    sKa(.AniID, -1)
                End If
            End With
        Next

        'ズームの中心
        Common_GifDisp_Pos(g, AnchorD.img, fJoPos(AnchorD.Pos, GC.Dfby), 0, 1, Gen)

        g.Dispose()
        iBack.Image = bm
        If old IsNot Nothing Then old.Dispose()

        ' The mini map is redrawn with every main frame while it is visible.
        If f_22MMap.Visible Then f_22MMap.f_22mmapDisp()
    End Sub

    ''' <summary>
    ''' Renders a bar image into the given PictureBox at horizontal position pX, on a new bitmap the
    ''' size of that box.
    ''' </summary>
    Private Sub f2_BarDisp(ByVal pBar As Object, ByVal pX As Single, ByVal gimg As Image)
        Dim p As PictureBox = pBar
        Dim mX As Integer = CInt(pX)

        Dim gimg2 As New Bitmap(p.Width, p.Height)
        g = Graphics.FromImage(gimg2)

        GDraw_SimplePos_W(g, mX, gimg)
        p.Image = gimg2
    End Sub

    ''' <summary>戦況バー iYuui_w　左に陣営0、右に陣営1の残り隻数を開戦時の両軍合計に対する幅で。間の空きが失われた艦</summary>
    Sub SenkyouDisp()
        Dim bm As New Bitmap(CInt(iYuui.Width), CInt(iYuui.Height))
        Dim w0 As Single = reBarWidth_Bef(FlSide(0, 1), prYuui_wMax)
        Dim w1 As Single = reBarWidth_Bef(FlSide(1, 1), prYuui_wMax)
        g = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(AColor(0)), 0, 0, w0, bm.Height)
        ' Side 1's bar is anchored to the right edge, so it grows leftward, with width w1.
        g.FillRectangle(New SolidBrush(AColor(1)), bm.Width - w1, 0, w1, bm.Height)
        g.Dispose()
        iYuui.Image = bm
    End Sub

    Private Sub lz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lz00.Click, lz01.Click, lz02.Click, lz03.Click, lz13.Click, lz12.Click, lz11.Click, lz10.Click
        If pr_TutoFlg Then
            Exit Sub
        End If

        ' The zoom level comes from the last digit of the clicked label's name: digit d gives Dfby
        ' = 1 / (d+1)². So 0, 1, 2, 3 give 1, 1/4, 1/9, 1/16, and labels with the same last digit
        ' give the same zoom.
        Dim lz As Integer = CInt(fRight(sender.name, 1)) + 1
        GC.Dfby = 1 / (lz ^ 2)
        ' The derived values must be updated before the view is clamped and redrawn at the new
        ' zoom.
        Dfby_Izon()
        DGenTotonoe()
        se_Kati()
        comGifDispBef()

        l2Disp()
    End Sub

End Class
