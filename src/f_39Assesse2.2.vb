' Runs the post-battle assessment screen. StartSettei updates battle and stage counters, then
' calls Set_Zero to bind the controls and count each side, Set_CreditDiv to split fleet merit
' among admirals and apply promotions, DataSet, and DispFleet000 to place and draw the fleets.
' DispFleet002 is then called frame by frame to shrink the shown ship counts and play beams and
' bombs on pic0. All of this works on shared module state (UD, FD, GC, AMst, DivCre, the control
' arrays), so StartSettei's call order matters: DispFleet000 reads the fleet counts that Set_Zero
' fills.
Partial Public Class f_39Assesse2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a close started by the user shows the message. When the form is no longer visible after
    ''' Dispose, AllExit is called.
    ''' </summary>
    Public Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            MsgBox("エラー160501　意図しない終了処理のためのメッセージ")
            Me.Dispose()
            If Me.Visible = False Then
                AllExit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The battle count, stage progress and the budget after the reparations live in GC, which
    ''' SaveCoTxt writes to CoD.dat. Merit and ranks are already saved by Set_CreditDiv.
    ''' </summary>
    Public Sub f30_DataSet_Save()
        SaveCoTxt()
    End Sub

    Public Sub f_39Music()
        Dim nMi As Integer

        ' A VicFlg of 0 or 1 is treated as a win elsewhere in this form (it advances the stage),
        ' and 2 or 3 as a loss. Each outcome draws from its own rRndCI range. Any other value
        ' leaves nMi at 0.
        Select Case VicFlg
            Case 0, 1
                nMi = rRndCI(2, 40)
            Case 2, 3
                nMi = rRndCI(1, 30)
        End Select

        ' The pick is formatted through RetStr0 with width 2 before mu_Qui gets it.
        mu_Qui(RetStr0((nMi), 2), 1)
    End Sub

    Public Sub StartSettei()
        Dim stNo As Integer

        Dim gs As Integer

        ' The battle counter rises on every outcome. Stage progress below rises only on a win at
        ' the current stage.
        sKa(GC.A_BattleCnt, 1)

        f_3ENFlg = False : f_4EnFlg = False

        ' The stage advances only when the player fought the stage they had reached (StageFlg =
        ' SelStage), so replaying an earlier stage gives no progress. Reaching 10 marks stage 10
        ' cleared for the player's side.
        If VicFlg < 2 And GC.StageFlg = GC.SelStage Then
            sKa(GC.StageFlg, 1) : rMinMax(GC.StageFlg, 0, 10)
            If GC.StageFlg = 10 Then
                GC.st10Clear(GC.PSide) = 1
            End If
        End If
        ' In zPMode 0, progress is capped at stage 4.
        If zPMode = 0 Then rMinMax(GC.StageFlg, 0, 4)

        gs = 0
        ' In VB a True comparison converts to -1, so Abs gives 1 for a loss and 0 for a win.
        gs = Math.Abs(CInt(VicFlg > 1))

        ' Each stage has two counter slots, win then loss. For example, SelStage 3 with VicFlg 2
        ' gives 3*2+1 = 7.
        stNo = GC.SelStage * 2 + gs
        sKa(GC.A_BCnt(stNo), 1) : sKa(GC.A_GBCnt(stNo), 1)

        ' Set_Zero must run before DispFleet000, which indexes its formation table with the fleet
        ' counts in f39FlC.
        Set_Zero()

        Set_CreditDiv()

        DataSet()

        DispFleet000()
    End Sub

    ''' <summary>
    ''' Binds the control arrays to the designer's controls (as f_20Battle's VSAreaSet does), sums
    ''' each side's ships, fleets and admirals from UD and FD, and sets the bar maxima.
    ''' </summary>
    Private Sub Set_Zero()
        SetDebObj()
        ' Starts the name label at the form's right edge, out of view.
        lpName.Left = Me.Width

        For s = 0 To 1
            iF_B(s) = Me.Controls("iFace" & s) : iF_B(s).Tag = s & "00"
            lName(s) = Me.Controls("lName" & s)
            lInfo(s) = Me.Controls("lInfo" & s)
            prPF(s) = Me.Controls("p" & s)
            prIF(s) = prPF(s).Controls("i" & s)
            prl(s) = Me.Controls("l" & s)
            prIC(s) = Me.Controls("iCredit" & s)
            prlI(s) = Me.Controls("lCredit" & s)
            ' The tag is side, fleet and slot, which the portrait tooltip reads back.
            For f = 0 To 4
                For o = 0 To 5
                    iFace(s, f, o) = Me.Controls("iFace" & s & f & o)
                    iFace(s, f, o).Tag = s & f & o
                    DivCre(s, f, o).UpRID = -1
                Next
            Next
            ' The sums below accumulate with sKa, so they are zeroed here first.
            FlSide(s, 0) = 0 : FlSide(s, 1) = 0 : f39FlC(s) = 0 : f39AdC(s) = 0
        Next

        ' D_Ships(0) is the count at the start, D_Ships(1) the survivors. D_Ships(2), the count
        ' shown, starts from D_Ships(0) (CountIniShips) and DispFleet002 brings it down.
        For i = 0 To UBound(UD)
            With UD(i)
                sKa(FlSide(.A_Side, 0), .D_Ships(0))
                sKa(FlSide(.A_Side, 1), .D_Ships(1))
            End With
        Next
        For i = 0 To UBound(FD)
            ' f39FlC counts fleets per side. f39AdC counts only AUID slots that resolve to an
            ' admiral (rAUIDtoAi > -1).
            sKa(f39FlC(FD(i).A_Side), 1)
            For o = 0 To UBound(FD(i).AUID)
                If rAUIDtoAi(FD(i).AUID(o)) > -1 Then sKa(f39AdC(FD(i).A_Side), 1)
            Next
        Next

        ' The larger side fills the ship bar; the merit bar is full at the merit of the highest rank.
        ' Neither maximum may be 0, as reBarWidth divides by it.
        prPF_wMax.W = prPF(0).Width
        prPF_wMax.Max = Get_AorB(Get_AorB(FlSide(0, 0), FlSide(1, 0)), 1)
        prIC_wMax.W = prIC(0).Width
        prIC_wMax.Max = Get_AorB(RMst(0).B_Raise(GC.PSide), 1)
    End Sub

    Public Sub DispFleet000()

        ' The two centres sit at 0.3 and 1.7 of the picture's centre x, so side 1 is drawn on the
        ' left and side 0 on the right. Each formation offset is scaled by a third of the centre.
        Readf39_F()

        Set_ObjtoLTWHCe(pr_A, pic0)
        pr_Ce(1).x = pr_A.Ce.x * 0.3
        pr_Ce(1).y = pr_A.Ce.y

        pr_Ce(0).x = pr_A.Ce.x * 1.7
        pr_Ce(0).y = pr_A.Ce.y

        pr_WH.x = pr_A.Ce.x / 3
        pr_WH.y = pr_A.Ce.y / 3

        Dim sUi As Integer

        Dim sai As vXyz

        ' A portrait is offset one portrait width left and one and a half heights down from its
        ' fleet's position.
        sai.x = -iFace(0, 0, 0).width()
        sai.y = iFace(0, 0, 0).height() * 1.5

        sUi = 0
        Dim iside As Integer
        For iside = 0 To 1
            Dim We As Integer
            For We = 0 To 4
                ' The formation row is the side's fleet count minus one, so a side needs at least
                ' one fleet. Slots holding -1 are unused.
                If FlP(f39FlC(iside) - 1, We) > -1 Then

                    ' The offset is rotated 180 degrees for side 0 and 0 for side 1, so the
                    ' formations face each other. The result is scaled and moved onto that side's
                    ' centre.
                    Kaiten_Pos2(dPos, FlPos(FlP(f39FlC(iside) - 1, We)), (1 - iside) * 180, testPos, 1)
                    testPos = fKaPos(pr_Ce(iside), fJoPosByPos(testPos, pr_WH), 1)

                    ' sUi rises only for used slots, so the n-th placed slot, counting side 0 then
                    ' side 1, takes the unit at UCoi0(n).st. The stored position is made relative
                    ' to pic0's top-left.
                    With UD(UCoi0(sUi).st)
                        .oVec.Vec.Now = fKaPos(testPos, pr_A.LT, -1)
                        .oVec.Vec.Last = .oVec.Vec.Now
                        .oVec.Vec.Ang = IIf(iside = 0, 180, 0)
                    End With
                    sKa(sUi, 1)

                    setObjPos_PosGaCe(iFace(iside, We, 0), testPos, sai)
                End If
            Next
        Next

        DispFleet001()

    End Sub

    Public Sub DispFleet001()
        Dim w_dUnit As UnitData

        Dim bm As New System.Drawing.Bitmap(pic0.Width, pic0.Height)
        g = Graphics.FromImage(bm)

        pr_sby = 0.15
        Dim bufS As String = ""

        Dim sUi As Integer

        For sUi = 0 To UBound(UD)

            ' A unit with A_UNo 0 is the fleet's lead. Later units in UD take their angle from the
            ' most recent lead and are arranged around it by JinSet, so each lead must come before
            ' its followers in UD.
            If UD(sUi).A_UNo = 0 Then w_dUnit = UD(sUi)


            If UD(sUi).D_Ships(2) > 0 Then
                With UD(sUi)
                    .oVec.Vec.Ang = w_dUnit.oVec.Vec.Ang

                    If .A_UNo > 0 Then
                        JinSet(w_dUnit.oVec.Vec, w_dUnit.oVec.Vec.Now, .oVec.Vec, w_dUnit.oVec.Vec.Ang, .oVec.Vec.Now, 0.5)
                        .oVec.Vec.Last = .oVec.Vec.Now
                    End If

                    pr_P0 = .oVec.Vec.Now

                    If True Then
                        If GC.Dfby < 0.2 Then
                            pr_wFlg = True
                            p = New System.Drawing.Pen(FlProp(UD(sUi).A_Side, UD(sUi).A_FNo).lColor, 1)
                        End If

                        ' The sprite shrinks with the shown ship count relative to the starting
                        ' count, with Minby passed as the floor. The base scale is 0.15.
                        pr_by = reByMin(UD(sUi).D_Ships(2), UD(sUi).D_Ships(0), Minby)

                        Common_GifDisp_Pos(g, GShip(UD(sUi).A_Side, .oVec.GID), pr_P0, .oVec.Vec.Ang, pr_sby * pr_by, dPos, False, 1, 1, 1, 1)
                        If .oVec.FlagID > -1 Then
                            Common_GifDisp_Pos(g, GFlag(UD(sUi).A_Side, .oVec.FlagID), pr_P0, .oVec.Vec.Ang, pr_sby * pr_by, dPos, False, 1, 1, 1, 1)
                        End If

                    End If

                End With

            End If
        Next
        g.Dispose()
        ' The old bitmap is released only after pic0 holds the new one, so the control never
        ' points at a disposed image.
        Dim oldImg As System.Drawing.Image = pic0.Image
        pic0.Image = bm
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub

    Public Sub DispFleet002(Optional pflg As Integer = 0)
        Dim sUi As Integer

        Dim w_dUnit As UnitData

        Dim bm As New System.Drawing.Bitmap(pic0.Width, pic0.Height)
        g = Graphics.FromImage(bm)

        pr_sby = 0.15
        Dim bufS As String = ""

        For sUi = 0 To UBound(UD)
            If UD(sUi).D_Ships(2) > 0 Then
                With UD(sUi)

                    Dim kDam As Long
                    ' The losses are spread over 20 calls. For example, 100 ships at the start and
                    ' 40 survivors give 3 per call, so after 20 calls D_Ships(2) shows 40. The
                    ' division yields a Double, which is rounded when stored in the Long.
                    kDam = (.D_Ships(0) - .D_Ships(1)) / 20
                    sKa(.D_Ships(2), -kDam)

                    ' The position gets a small random shake, three times wider on x than on y.
                    sKa(.oVec.Vec.Now.x, plumiRnd(0.6))
                    sKa(.oVec.Vec.Now.y, plumiRnd(0.2))

                    Dim w_Axis As Single
                    Dim w_len2 As Single

                    ' Once Now has wandered more than 10 from Last, it is stepped 0.9 along the
                    ' axis between the two points.
                    xy1_2toAngle_Pos(.oVec.Vec.Now, .oVec.Vec.Last, w_Axis, w_len2)
                    If w_len2 > 10 Then sKaPos(.oVec.Vec.Now, Dxy(w_Axis), 0.9)

                    pr_P0 = .oVec.Vec.Now
                    If True Then
                        If GC.Dfby < 0.2 Then
                            pr_wFlg = True
                            p = New System.Drawing.Pen(FlProp(UD(sUi).A_Side, UD(sUi).A_FNo).lColor, 1)
                        End If

                        pr_by = reByMin(UD(sUi).D_Ships(2), UD(sUi).D_Ships(0), Minby)

                        Common_GifDisp_Pos(g, GShip(UD(sUi).A_Side, .oVec.GID), pr_P0, .oVec.Vec.Ang, pr_sby * pr_by, dPos, False, 1, 1, 1, 1)
                        If .oVec.FlagID > -1 Then
                            Common_GifDisp_Pos(g, GFlag(UD(sUi).A_Side, .oVec.FlagID), pr_P0, .oVec.Vec.Ang, pr_sby * pr_by, dPos, False, 1, 1, 1, 1)
                        End If

                    End If
                End With

            End If
        Next
        ' With pflg 0, beams and explosions are drawn too. Each counts AniID down by one per call
        ' and stops once it reaches -1.
        If pflg = 0 Then
            Dim i As Integer
            For i = 0 To UBound(beD)
                With beD(i)
                    If .AniID > -1 Then
                        pr_P0 = .Pos : pr_P1 = .Pos2
                        If True Then
                            p = New Pen(beColor(UD(.stUi).A_Side, rRndCI(1, 0)), 1)
                            Com_Line(g, p, pr_P0, pr_P1)
                        End If

                        sKa(.AniID, -1)
                    End If
                End With
            Next

            For i = 0 To UBound(bomD)
                With bomD(i)
                    If .AniID > -1 Then
                        pr_P0 = .Pos
                        If True Then
                            ' AniID also selects the bomb's frame, so frames are shown from the
                            ' starting value down to 0. Each frame is drawn at half scale with an
                            ' rRndCI angle.
                            Common_GifDisp_Pos(g, GBomb(.BomID, .AniID), pr_P0, rRndCI(45, 0), 0.5, dPos, False, 1, 1, 1, 1)
                        End If
                        sKa(.AniID, -1)
                    End If
                End With
            Next
        End If
        g.Dispose()
        Dim oldImg As System.Drawing.Image = pic0.Image
        pic0.Image = bm
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub

    ''' <summary>
    ''' Slot weights for the merit split: slot 0 counts 150, slots 1 to 3 count 100, and any later
    ''' slot adds nothing beyond its rank weight.
    ''' </summary>
    Function GetSyokusekiDivN(pOi As Integer) As Integer
        Dim ret As Integer = 0
        Select Case pOi
            Case 0
                ret = 150
            Case 1, 2, 3
                ret = 100
        End Select
        Return ret
    End Function

    Sub Set_CreditDiv()
        Dim iUcD As Long

        Dim iSi As Integer
        Dim iSide As Integer
        Dim iSh As Long
        Dim iCr As Long

        Dim IsDiv As Long
        Dim sumDiv As Integer

        Dim Fp As Integer

        Dim cLv As Integer

        Dim spCre As Long

        Dim mps As String

        Dim i As Integer
        Dim j As Integer


        ' The base bonus is doubled when VicFlg is 1.
        Dim basCre As Integer = 2000
        If VicFlg = 1 Then basCre = 4000

        For i = 0 To UBound(FD)
            ' A negative fleet merit is reset to 0. On a player win it also gets basCre here, plus
            ' half of basCre below. For example, with VicFlg 1, -5 becomes 0, then 4000, then
            ' 6000.
            If FD(i).D_Credit < 0 Then
                FD(i).D_Credit = 0
                If FD(i).A_Side = GC.PSide And VicFlg <= 1 Then
                    sKa(FD(i).D_Credit, basCre)
                End If
            End If
            If FD(i).A_Side = GC.PSide And VicFlg <= 1 Then
                sKa(FD(i).D_Credit, basCre * 0.5)
                ' The same amount is added to the side's first fleet and taken from this fleet, so
                ' the side's total stays the same.
                If FD(i).A_FNo > 0 Then
                    Dim hoka As Long
                    hoka = fJo(FD(i).D_Credit, 0.05)
                    sKa(FD(FDst(FD(i).A_Side).st).D_Credit, hoka)
                    sKa(FD(i).D_Credit, -hoka)
                End If
            Else
                ' Fleets of the other side, and all fleets after a loss, keep only a tenth of
                ' their merit (sJo with 0.1).
                sJo(FD(i).D_Credit, 0.1)
            End If
        Next

        mps = ""
        For j = 0 To UBound(FD)
            ' A debug listing of each fleet's merit, with a blank line where side 1's fleets
            ' begin. SetDebObj hides l001.
            If j = FDst(1).st Then
                sKa(mps, NL(1))
            End If
            sKa(mps, j & " 功 " & FD(j).D_Credit & "Pts" & NL(1))
        Next
        l001.Text = mps

        For iSi = 0 To UBound(FD)

            sumDiv = 0

            With FD(iSi)
                For i = 0 To UBound(.AUID)
                    IsDiv = rAUIDtoAi(.AUID(i))
                    ' Each admiral's weight is their rank's C_CreDiv plus the slot weight. A fleet
                    ' with no admirals leaves sumDiv at 0, but then nothing below divides by it.
                    If IsDiv > -1 Then sKa(sumDiv, RMst(AMst(IsDiv).B_RankID(1)).C_CreDiv + GetSyokusekiDivN(i))
                Next

                Fp = .A_FNo : iSide = .A_Side

                For i = 0 To UBound(.AUID)
                    DivCre(iSide, Fp, i).UpRID = -1
                    IsDiv = rAUIDtoAi(.AUID(i))
                    If IsDiv > -1 Then
                        ' Each share is merit × own weight / sumDiv, so the shares add up to the
                        ' fleet's merit. For example, 6000 with weights 250 and 150 gives 3750 and
                        ' 2250.
                        DivCre(iSide, Fp, i).p = .D_Credit / sumDiv * (RMst(AMst(IsDiv).B_RankID(1)).C_CreDiv + GetSyokusekiDivN(i))

                        With AMst(IsDiv)
                            ' The promotion threshold is B_Raise of the rank one index below the
                            ' current rank, clamped to 0–15.
                            cLv = .B_RankID(1) - 1 : cLv = getMinMax(cLv, 0, 15)
                            spCre = RMst(cLv).B_Raise(.A_Side)

                            ' p2 is the icon bonus. An icon level of 4 gives 0.12, adding 12% to
                            ' the share.
                            DivCre(iSide, Fp, i).p2 = DivCre(iSide, Fp, i).p * chkKousekiIcon(IsDiv)
                            iCr = DivCre(iSide, Fp, i).p + DivCre(iSide, Fp, i).p2

                            ' mp keeps the merit held before this battle, for display next to the
                            ' gain.
                            DivCre(iSide, Fp, i).mp = .C_Credit(1)
                            iSh = .C_Credit(1)
                            sKa(.C_Credit(1), iCr) : rMinMax(.C_Credit(1), 0, 99999999)

                            DivCre(iSide, Fp, i).UpRID = -1
                            ' A promotion happens only when this battle's gain crosses the
                            ' threshold. rCretoRank then picks the rank for the new total, which
                            ' UpRID records for the display.
                            If iSh < spCre And iSh + iCr >= spCre Then
                                cLv = rCretoRank(.A_Side, iSh + iCr) : DivCre(iSide, Fp, i).UpRID = cLv
                                .B_RankID(1) = cLv
                            End If
                        End With

                    End If
                Next
            End With

        Next

        ' Ranks and merit are written to file here, which is why f30_DataSet_Save saves only GC.
        Save_ADat()
    End Sub


    ''' <summary>
    ''' Returns level × 1% × B_Man(2) × 1% for the first of the six icon slots whose icon has YID 2
    ''' and SyuID "001". For example, level 5 with B_Man(2) 80 gives 0.04. It returns 0 for index -1
    ''' or when no icon matches.
    ''' </summary>
    Function chkKousyouIcon(pAi As Long) As Single
        Dim A_UD As AdmiralMst

        Dim iCi As Long

        Dim iC_LV As Integer

        Dim so As Single = 0

        chkKousyouIcon = so

        If pAi = -1 Then Exit Function

        A_UD = AMst(pAi)

        Dim i As Integer
        For i = 0 To 5
            iCi = rIcUIDtoIci(AMst(pAi).iconD(0).IcUID(i))
            If iCi > -1 Then
                With IcDat(iCi)
                    If .B_IM.A_YID = 2 And .B_IM.A_SyuID = "001" Then
                        iC_LV = reIcitoLv(iCi)
                        so = (iC_LV * 0.01) * (A_UD.B_Man(2) * 0.01)
                        Exit For
                    End If
                End With
            End If
        Next

        chkKousyouIcon = so
    End Function

    ''' <summary>
    ''' Like chkKousyouIcon, but it looks for SyuID "003" and returns level × 0.03. It has no -1
    ''' check, and Set_CreditDiv calls it only with an index above -1.
    ''' </summary>
    Function chkKousekiIcon(pAi As Long) As Single
        Dim iCi As Long
        Dim iC_LV As Integer

        Dim so As Single = 0

        Dim i As Integer
        For i = 0 To 5
            iCi = rIcUIDtoIci(AMst(pAi).iconD(0).IcUID(i))
            If iCi > -1 Then
                With IcDat(iCi)
                    If .B_IM.A_YID = 2 And .B_IM.A_SyuID = "003" Then
                        iC_LV = reIcitoLv(iCi)
                        so = (iC_LV * 0.03)
                        Exit For
                    End If
                End With
            End If
        Next

        chkKousekiIcon = so
    End Function

    ''' <summary>
    ''' Hides the debug reset button and the merit listing label.
    ''' </summary>
    Public Sub SetDebObj()
        buReset.Visible = False
        l001.Visible = False
    End Sub
End Class
