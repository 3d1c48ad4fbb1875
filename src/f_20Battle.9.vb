' Handles the battle form's fleet statistics and its side-panel controls. ResetFleetSpec
' recomputes each unit's mobility, attack, defense, power and movement values for one fleet or for
' all fleets, then shows one unit's results in lSpec; dispJinBef lays the selected fleet out in
' the chosen formation. Clicking a fleet icon or label selects that fleet (own side only) and
' toggles chasing of its first unit. The speed, pause, tutorial and music buttons all start, stop
' or retime bTimer. Several handlers read digits from the end of the sender control's name, so
' those control names must keep their trailing digits.
Imports privaza.m_Common
Imports privaza.m_Data
Imports privaza.m_Graphics
Imports privaza.m_Math
Imports privaza.m_Music
Imports privaza.m_Utility
Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With both arguments left at -1, every fleet from 0 to UBound(FD) is recomputed; with both
    ''' given, RetFsFntoFi narrows the loop to that one fleet. Each unit's stats are rebuilt from
    ''' its SMst1 record, so earlier modifiers do not pile up.
    ''' </summary>
    Sub ResetFleetSpec(Optional ByVal pSide As Integer = -1, Optional ByVal pFi As Integer = -1)
        Dim mUID As Long = 0
        Dim en As Long = UBound(UD)
        Dim stF = 0
        Dim enF = UBound(FD)

        ' Both arguments must be above -1; supplying only one of them still recomputes every
        ' fleet.
        If pSide > -1 And pFi > -1 Then
            Dim temF = RetFsFntoFi(pSide, pFi)
            stF = temF
            enF = temF
        End If
        For i = stF To enF
            With FD(i)
                mUID = UCoi0(i).st
                en = mUID + UCoi0(i).cnt
                For u = mUID To en
                    With UD(u)
                        Dim sip = SMst1(FD(i).A_Side, .B_SID)
                        ' Mobility and defense add ten times their D_JHosei entry, while both
                        ' attacks add theirs unscaled. For example, C_Gene(0)=50, D_JHosei(0)=2
                        ' and D_Hosei(3)=1.2 give (50+20)*1.2 = 84.
                        .C_Mobility = (sip.C_Gene(0) + FD(i).D_JHosei(0) * 10) * FD(i).D_Hosei(3)
                        .C_AttackS = (sip.C_RangeS(0) + FD(i).D_JHosei(1)) * FD(i).D_Hosei(4)
                        .C_AttackL = (sip.C_RangeL(0) + FD(i).D_JHosei(1)) * FD(i).D_Hosei(4)
                        .C_Defense = (sip.C_Armor(0) + FD(i).D_JHosei(2) * 10) * FD(i).D_Hosei(5)

                        ' If the unit's own B_AtcNo slot resolves to -1, the slot 0 record is used
                        ' instead, so mAM always comes from some AMst entry.
                        Dim aiU = rAUIDtoAi(FD(i).AUID(.B_AtcNo))
                        If aiU = -1 Then aiU = rAUIDtoAi(FD(i).AUID(0))
                        Dim mAM = AMst(aiU)
                        ' Only units whose B_AtcNo is above 0 get the sKa adjustments. Mobility
                        ' and attack use a tenth of the record's values; defense uses B_Def
                        ' unscaled.
                        If .B_AtcNo > 0 Then
                            sKa(.C_Mobility, mAM.B_Mob(2) * 0.1)
                            sKa(.C_AttackS, mAM.B_Att(2) * 0.1)
                            sKa(.C_AttackL, mAM.B_Att(2) * 0.1)
                            sKa(.C_Defense, mAM.B_Def(2))
                        End If
                        ' The three powers are set after the sKa step, so ActPow includes the
                        ' adjusted mobility.
                        .B_ActPow(0) = .C_Mobility + mAM.B_Int(2)
                        .B_AttPow(0) = mAM.B_Int(2) + mAM.B_Att(2)
                        .B_DecPow(0) = mAM.B_Com(2) + mAM.B_Int(2)

                        ' Only the side equal to GC.PSide is passed through sJo, and only when
                        ' pSpecby is below 1.
                        If m_frm1.pSpecby < 1 And FD(i).A_Side = GC.PSide Then
                            sJo(.B_ActPow(0), m_frm1.pSpecby)
                            sJo(.B_AttPow(0), m_frm1.pSpecby)
                            sJo(.B_DecPow(0), m_frm1.pSpecby)
                        End If

                        ' Speed and acceleration both follow ActPow and keep a 5:1 ratio; for
                        ' example, ActPow 200 gives MaxSpeed 1 and Accel 0.2.
                        .oVec.Vec.MaxSpeed = .B_ActPow(0) * 0.005
                        .oVec.Vec.Accel = .B_ActPow(0) * 0.001
                    End With
                Next
            End With
        Next

        ' After the loop, mUID holds the first unit of the last fleet processed. The label shows
        ' that unit's values above the previous text, and the new text is then kept in tMStr for
        ' the next call.
        Dim tStr As String = ""
        With m_Data.UD(mUID)
            stKa(tStr, "U_Mob " & .C_Mobility & NL(1))
            stKa(tStr, "U_AttS " & .C_AttackS & NL(1))
            stKa(tStr, "U_AttL " & .C_AttackL & NL(1))
            stKa(tStr, "U_Def " & .C_Defense & NL(1))
            stKa(tStr, "ActP " & .B_ActPow(0) & NL(1))
            stKa(tStr, "AttP " & .B_AttPow(0) & NL(1))
            stKa(tStr, "DecP " & .B_DecPow(0) & NL(1))
            stKa(tStr, "MaxSpeed " & .oVec.Vec.MaxSpeed & NL(1))
            stKa(tStr, "Accel " & .oVec.Vec.Accel & NL(1))
            lSpec.Text = tStr & NL(2) & tMStr
            tMStr = tStr
        End With
    End Sub


    ''' <summary>
    ''' Returns at once when SelJ falls outside jData, so B_Pos is never indexed from an invalid
    ''' formation.
    ''' </summary>
    Sub dispJinBef()
        If Not rMinInMax(SelJ, 0, UBound(jData), 0) Then Exit Sub
        Dim mUID As Integer = UCoi0(clJFNo).st
        Dim en As Integer = mUID + UCoi0(clJFNo).cnt
        For u = mUID To en
            With UD(u)
                .oVec.Vec.relPos.x = jData(SelJ).B_Pos(u - mUID).x
                .oVec.Vec.relPos.y = jData(SelJ).B_Pos(u - mUID).y
                ' The first unit is handled first, so its position is already set before each
                ' following unit is placed relative to it through JinSet.
                If u <> mUID Then
                    JinSet(UD(mUID).oVec.Vec, UD(mUID).oVec.Vec.Last, .oVec.Vec, UD(mUID).oVec.Vec.LAng, .oVec.Vec.Last, 1.5F)
                End If
                xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.Last, .oVec.Vec.mAng)
            End With
        Next
        SetRoutData(clJFNo)
    End Sub

    ''' <summary>
    ''' The button state is read from the fleet's first unit. A positive value switches auto off,
    ''' and 0 switches it on at 0.5 and clears that unit's B_DecPow(1). A negative value leaves
    ''' nAuto at its default of 0.
    ''' </summary>
    Private Sub buAuto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buAuto.Click
        If pr_TutoFlg Then Exit Sub
        Dim cuD = UCoi0(clJFNo)
        Dim uAuto = UD(cuD.st).A_Auto
        Dim nAuto As Single
        If uAuto > 0 Then
            nAuto = 0
        ElseIf uAuto = 0 Then
            nAuto = 0.5
            UD(cuD.st).B_DecPow(1) = 0
        End If
        SetAutoN(clJSide, clJFNo, nAuto)
        setAutoButton(nAuto)
    End Sub

    Sub setAutoButton(ByVal pN As Single)
        Select Case pN
            Case Is > 0
                buAuto.BackColor = Color.Pink
            Case 0
                buAuto.BackColor = Color.WhiteSmoke
        End Select
    End Sub

    ''' <summary>
    ''' Writes the value to every unit in the fleet's range, so the first unit's A_Auto keeps
    ''' matching the rest of the fleet.
    ''' </summary>
    Sub SetAutoN(ByVal pSide As Integer, ByVal pFNo As Integer, ByVal pAutoN As Single)
        Dim cuD = UCoi0(pFNo)
        For u = cuD.st To cuD.st + cuD.cnt
            UD(u).A_Auto = pAutoN
        Next
    End Sub

    ''' <summary>
    ''' The last two characters of the sender's name give side and slot; for example, "iFn12" gives
    ''' side 1 and fleet 2. The sender's Tag gives the UCoi0 index used for chasing.
    ''' </summary>
    Private Sub Fn_On(ByVal sender As Object)
        Dim rCo = sender.tag
        Dim sStr = fRight(sender.name, 2)
        Dim pSide = CInt(fLeft(sStr, 1))
        Dim pFNo = CInt(fRight(sStr, 1))

        If pSide = GC.PSide Then
            clJFNo = FDst(pSide).st + pFNo
            prSelSide = pSide
            prSelFn = pFNo

            If paJin.Visible = True Then
                DispJin()
                FaceVisiFalse()
                FaceDisp(clJFNo)
            End If
        End If


        ' Errors from here on end the handler silently; the selection above has already been
        ' applied.
        On Error GoTo en

        ' ChkChaseFalse first clears every pin image and sets A_ChaseUID to -1. Clicking the fleet
        ' that is already chased therefore leaves chasing off, and clicking any other fleet pins
        ' it and starts chasing its first unit.
        ChkChaseFalse()
        If pr_mChaseUID <> UCoi0(rCo).st Then
            GC.A_ChaseUID = UCoi0(rCo).st
            prIFn(pSide, pFNo).image = Set_ThumbnailImage(G_Pin(1), prIFn(pSide, pFNo))
            pr_mChaseUID = GC.A_ChaseUID
        Else
            pr_mChaseUID = -1
        End If

        comGifDispBef()

en:
    End Sub

    ''' <summary>
    ''' Errors while clearing images skip the reset of A_ChaseUID.
    ''' </summary>
    Sub ChkChaseFalse()
        On Error GoTo en
        For r = 0 To UBound(prIFn, 1)
            For i = 0 To UBound(prIFn, 2)
                prIFn(r, i).image = Nothing
            Next
        Next

        GC.A_ChaseUID = -1
en:
    End Sub


    Private Sub Fn_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _
    iFn10.MouseDown, _
    lFn10.MouseDown, _
    iFn11.MouseDown, _
    lFn11.MouseDown, _
    iFn12.MouseDown, _
    lFn12.MouseDown, _
    iFn13.MouseDown, _
    lFn13.MouseDown, _
    lFn14.MouseDown, _
    iFn14.MouseDown, _
    iFn01.MouseDown, _
    lFn01.MouseDown, _
    iFn02.MouseDown, _
    lFn02.MouseDown, _
    iFn03.MouseDown, _
    lFn03.MouseDown, _
    iFn04.MouseDown, _
    lFn04.MouseDown, _
    iFn00.MouseDown, _
    lFn00.MouseDown

        SetClDr(clPos(0), e)
    End Sub

    Private Sub Fn_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _
    iFn10.MouseUp, _
    lFn10.MouseUp, _
    iFn11.MouseUp, _
    lFn11.MouseUp, _
    iFn12.MouseUp, _
    lFn12.MouseUp, _
    iFn13.MouseUp, _
    lFn13.MouseUp, _
    lFn14.MouseUp, _
    iFn14.MouseUp, _
    iFn01.MouseUp, _
    lFn01.MouseUp, _
    iFn02.MouseUp, _
    lFn02.MouseUp, _
    iFn03.MouseUp, _
    lFn03.MouseUp, _
    iFn04.MouseUp, _
    lFn04.MouseUp, _
    iFn00.MouseUp, _
    lFn00.MouseUp

        ' Only a left-button release that chkMove accepts for the press and release points in
        ' clPos selects the fleet.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        SetClDr(clPos(1), e)
        If Not m_frm1.chkMove(clPos, 5, 300) Then Exit Sub
        Fn_On(sender)
    End Sub

    Private Sub buStop_Click(ByVal sender As Object, ByVal e As EventArgs)
        buStop_Syori()
    End Sub

    Sub buStop_Syori()
        bTimer.Enabled = Not bTimer.Enabled
    End Sub

    Private Sub reTuto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buTuto.Click
        Dim fl As Boolean = False
        ' Unless buSp3 already shows the paused colour, buSp_Cli(buSp3) runs before and after
        ' Tutorial_2, toggling the timer around the tutorial.
        If buSp3.BackColor <> Color.PaleTurquoise Then
            fl = True
        End If

        If fl Then buSp_Cli(buSp3)
        Tutorial_2()
        If fl Then buSp_Cli(buSp3)
    End Sub

    Private Sub buSp_Cli(ByVal sender As Object)
        Dim spN = CInt(fRight(sender.name, 1))
        buSp0.BackColor = Color.WhiteSmoke
        buSp1.BackColor = Color.WhiteSmoke
        busp2.BackColor = Color.WhiteSmoke

        ' The preset step is scaled to bar pixels and then floored to a multiple of 5. For
        ' example, with C_TimMin 60, C_TimMax 600 and a 320-pixel bar, button 1 gives (540\3)=180,
        ' 180*0.533=96, then 95.
        Dim pW As Single = TimBar.Width / C_TimMax
        Dim nfl As Integer
        Select Case spN
            Case 0
                nfl = C_TimMin
            Case 1
                nfl = (C_TimMax - C_TimMin) \ 3
            Case 2
                nfl = ((C_TimMax - C_TimMin) \ 3) * 2
            Case 3
                nfl = C_TimMax
        End Select
        nfl *= pW
        nfl = (nfl \ 5) * 5

        Select Case spN
            Case 0, 1, 2
                sender.backcolor = Color.Pink
                bTimer.Interval = nfl
                lCTime.Text = nfl
                bTimer.Enabled = True
                TimBarDisp(nfl)
                buSp3.BackColor = Color.WhiteSmoke
            Case 3
                ' buSp3 toggles pause: when stopped it resumes at the current interval, otherwise
                ' it draws the knob at the bar's end (C_TimMax) and stops the timer.
                If Not bTimer.Enabled Then
                    buSp3.BackColor = Color.WhiteSmoke
                    m_Common.GC.TimerInterval = bTimer.Interval
                    lCTime.Text = bTimer.Interval
                    bTimer.Enabled = True
                    TimBarDisp(bTimer.Interval * pW)
                Else
                    sender.backcolor = Color.PaleTurquoise
                    TimBarDisp(TimBar.Width)
                    lCTime.Text = "Stop"
                    bTimer.Enabled = False
                End If
        End Select
    End Sub

    Private Sub buSp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buSp0.Click, buSp3.Click, busp2.Click, buSp1.Click
        buSp_Cli(sender)
    End Sub

    Private Sub TimBar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TimBar.Click
    End Sub

    Private Sub buNoDispJPa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buNoDispJPa.Click
        Dim mPos As PosEn
        Set_ObjtoLTWHCe(mPos, paJin)
        ' The first branch lowers the panel so only the part above iJin stays on screen; the other
        ' branch raises it fully. Each click alternates between the two.
        If n = 0 Then
            paJin.Top = Me.ClientSize.Height - iJin.Top
            buNoDispJPa.Text = "▲"
        Else
            paJin.Top = Me.ClientSize.Height - paJin.Height
            buNoDispJPa.Text = "▼"
        End If
        n = 1 - n

    End Sub

    Private Sub paJin_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles paJin.MouseUp
        If e.Button <> MouseButtons.Right Then Exit Sub
        VisiJin_tf(False)
    End Sub

    Private Sub iFace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles iFace0.Click

    End Sub

    Private Sub iFace0_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles iFace0.MouseLeave, iFace1.MouseLeave, iFace2.MouseLeave, iFace3.MouseLeave, iFace4.MouseLeave, iFace5.MouseLeave
        lpName.Visible = False
    End Sub

    ''' <summary>
    ''' The last character of the face control's name selects the AUID slot of the selected fleet on
    ''' side mm_clSide. The label shows title and name, is placed beside oFace(sNo) and is hidden
    ''' again on MouseLeave.
    ''' </summary>
    Private Sub iFace_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iFace0.MouseMove, iFace1.MouseMove, iFace2.MouseMove, iFace3.MouseMove, iFace4.MouseMove, iFace5.MouseMove
        Dim sNo As Integer = CInt(fRight(sender.name, 1))
        Dim rNo As Integer = FDst(mm_clSide).st + prSelFn

        Dim aUID = FD(rNo).AUID(sNo)
        lpName.Text = m_frm0.retAUIDtoSyokuseki(aUID, 0) & " " & retName_AUID(aUID, 0, "")
        HaichiYosumi(lpName, oFace(sNo), 6, 0, 0)
        lpName.BringToFront()
        lpName.Visible = True
    End Sub

    ''' <summary>
    ''' The timer is stopped while f_50Show runs and restarted only when TimerInterval is below
    ''' C_TimMax, so a paused battle stays paused.
    ''' </summary>
    Private Sub buMusic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buMusic.Click
        se_pi()
        bTimer.Enabled = False
        f_50Show()
        If GC.TimerInterval < C_TimMax Then bTimer.Enabled = True
    End Sub
End Class
