''' <summary>
''' Simulates a small flock on a picture box: unit 0 is the leader and steers toward a target point
''' the user places by clicking or dragging, while the other units keep their own preferred distance
''' from the leader and turn toward its heading. A timer, whose interval is set by dragging across a
''' bar, drives each step in a fixed order: move the leader, move the followers, push overlapping
''' followers apart, then redraw into a fresh bitmap. Showing the form or pressing reset measures
''' the picture box, scatters the units around a random point near the client centre and draws once.
''' The unit array, target point, drawing size and mouse flags are shared by all these steps.
''' </summary>
Public Class jikken_Boid
    ''' <summary>
    ''' 101 units, because VB array bounds include the upper index; index 0 is always the leader.
    ''' </summary>
    Dim bUD(100) As UnitData
    Dim ePos As vXyz
    ''' <summary>
    ''' Declared without a type, so both are Object. prCr is each unit's radius and also scales the
    ''' push distance in BoidCollisyori; spBy scales MaxSpeed into the speed cap.
    ''' </summary>
    Dim prCr = 2.5, spBy = 0.5
    Dim disWH As vXyz
    Dim timflg As Boolean  'timerオンオフ
    Dim cPos As vXyz
    Dim drFlg As Boolean     'ドラッグフラグ
    Dim minA As Integer, sinA As Single, byI As Integer, byN As Integer, AbsA As Integer, pr_N_s As Single

    Private Sub jikken_Boid_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then AllExit()
    End Sub

    Private Sub jikken_Boid_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        startsettei()
    End Sub

    Sub comBoidDisp()

        ' A new bitmap is made every frame from disWH, so setzero must run before the first draw,
        ' or the width and height would be zero.
        Dim pic_G As New Bitmap(CInt(disWH.x), CInt(disWH.y))
        g = Graphics.FromImage(pic_G)
        Dim pic2 As Image

        ' The target icon is loaded from disk on every frame, drawn at ePos, and released straight
        ' away.
        pic2 = Image.FromFile("Icon/ic104_0.gif")
        GDraw_Custam_Pos(g, ePos, pic2, 0.3, False)
        pic2.Dispose()

        Dim gifS As Single = 0.12

        gifS = 0.08
        For i = 0 To UBound(bUD)
            Common_GifDisp_Pos(g, G_1Ship(0, bUD(i).B_SID), bUD(i).oVec.Vec.Now, bUD(i).oVec.Vec.Ang, gifS, dPos, False, 1, 1, 1, 1)
        Next
        ' The leader's flag is drawn after the loop, so it sits on top of the leader's ship.
        Common_GifDisp_Pos(g, GFlag(0, bUD(0).oVec.FlagID), bUD(0).oVec.Vec.Now, bUD(0).oVec.Vec.Ang, gifS, dPos, False, 1, 1, 1, 1)

        g.Dispose()
        ' The new image is attached first and the old one disposed afterwards, so the box never
        ' shows an image that has already been released.
        Dim oldImg As Image = iBack.Image
        iBack.Image = pic_G
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub


    Sub startsettei()
        setzero()
        Setdata()
        comBoidDisp()
    End Sub
    Sub setzero()
        disWH.x = iBack.Width
        disWH.y = iBack.Height
    End Sub
    Sub Setdata()
        Dim disX As Integer, HinshuPls As Integer
        Dim svXyz As vXyz
        With bUD(0)
            ' svXyz keeps the leader's random start point as the centre that the followers are
            ' scattered around.
            .oVec.Vec.Now.x = ClientSize.Width * 0.5 + plumiRndCI(100)
            .oVec.Vec.Now.y = ClientSize.Height * 0.5 + plumiRndCI(100)
            svXyz = .oVec.Vec.Now
        End With
        ePos.x = 300
        ePos.y = 250
        HinshuPls = 10
        For i = 0 To UBound(bUD)
            With bUD(i)
                ' One random value picks both the drawn ship image (B_SID) and the SMst1 row that
                ' sets max speed; acceleration is 1% of it. For example, C_Gene(0)=50 with a zero
                ' offset gives MaxSpeed 5 and Accel 0.05.
                disX = rRndCI(5, 0)
                .B_SID = disX
                .oVec.Vec.MaxSpeed = (SMst1(0, disX).C_Gene(0) + plumiRndCI(20)) * 0.1
                .oVec.Vec.Accel = .oVec.Vec.MaxSpeed * 0.01
                ' Only followers are moved here; the leader keeps its own start point.
                If i > 0 Then .oVec.Vec.Now.x = svXyz.x + +plumiRndCI(30) : .oVec.Vec.Now.y = svXyz.y + +plumiRndCI(30) : Wait(0.001)
                .oVec.Vec.Ang = rRndCI(359, 0)
                .oVec.Vec.r = prCr
                Dim wSin As Single
                xy1_2toKyoriNomi(.oVec.Vec.Now, svXyz, wSin)
                ' bKyori is the distance this follower tries to keep from the leader in
                ' BoidMoveSonota.
                .bKyori = rRndCI(50, 0)
            End With
        Next
    End Sub

    Private Sub iTimeBar_Click(sender As Object, e As EventArgs) Handles iTimeBar.Click

    End Sub

    Private Sub iTimeBar_MouseDown(sender As Object, e As MouseEventArgs) Handles iTimeBar.MouseDown
        timflg = True
    End Sub

    Private Sub iTimeBar_MouseMove(sender As Object, e As MouseEventArgs) Handles iTimeBar.MouseMove
        If timflg = False Then Exit Sub
        Dim disX As Integer
        ' Dragging the bar also starts the timer; the x position becomes the interval, clamped to
        ' 1..500 ms, so x=-5 gives 1.
        timBoid.Enabled = True
        disX = e.X
        If disX < 1 Then disX = 1
        If disX > 500 Then disX = 500
        timBoid.Interval = disX
        lTime.Text = timBoid.Interval
    End Sub

    Private Sub iTimeBar_MouseUp(sender As Object, e As MouseEventArgs) Handles iTimeBar.MouseUp
        timflg = False
    End Sub

    Private Sub buReset_Click(sender As Object, e As EventArgs) Handles buReset.Click
        startsettei()
    End Sub

    Private Sub iBack_MouseDown(sender As Object, e As MouseEventArgs) Handles iBack.MouseDown
        drFlg = True

        SetClPos(ePos, e)

        comBoidDisp()
    End Sub

    Private Sub iBack_MouseMove(sender As Object, e As MouseEventArgs) Handles iBack.MouseMove
        If reTiming(2) Then Exit Sub

        SetClPos(cPos, e)
        linfodisp()
        ' The cursor readout updates on every move, but the target follows the mouse only while
        ' the button is held.
        If drFlg = False Then Exit Sub

        SetClPos(ePos, e)

        comBoidDisp()
    End Sub

    Private Sub iBack_MouseUp(sender As Object, e As MouseEventArgs) Handles iBack.MouseUp
        drFlg = False
    End Sub
    Sub linfodisp()
        Dim disSt As String
        disSt = ""
        sKa(disSt, "カーソル現在位置　X：" & cPos.x & "Y:" & cPos.y)
        sKa(disSt, NL(1))
        sKa(disSt, "Boid目的地点　X：" & ePos.x & "Y:" & ePos.y)
        lInfo.Text = disSt
    End Sub
    Private Sub timBoid_Tick(sender As Object, e As EventArgs) Handles timBoid.Tick
        BoidMoveProc()
    End Sub
    Sub BoidMoveProc()
        BoidMoveKikan()
        BoidMoveSonota()
        BoidCollisyori()
        comBoidDisp()
    End Sub
    Sub BoidCollisyori()
        Dim w1 As VectorD, w2 As VectorD, disX As Single, disS As Single, sa As Single
        ' The leader is never pushed, and unit 1 appears only as w1. Pairs of units at index 2 and
        ' above are visited in both orders.
        For w1ID = 1 To UBound(bUD)
            w1 = bUD(w1ID).oVec.Vec
            For w2ID = 2 To UBound(bUD)
                w2 = bUD(w2ID).oVec.Vec
                If ChkCircleColli(w1, w2) = True Then
                    If w1ID <> w2ID Then

                        ' w2 is pushed 1.5 (0.6 × prCr) along the angle from w1 to w2, and w1 the
                        ' same distance along the opposite angle. For example, disS=30 gives
                        ' sa=210.
                        xy1_2toAngleNomi_Pos(w1.Now, w2.Now, disS)
                        sKaPos(bUD(w2ID).oVec.Vec.Now, fJoPos(Dxy(disS), prCr * 0.6), 1)

                        sa = ((fKa(disS, 180)) Mod 360)
                        sKaPos(bUD(w1ID).oVec.Vec.Now, fJoPos(Dxy(sa), prCr * 0.6), 1)
                    End If
                End If
            Next
        Next
    End Sub
    Sub BoidMoveKikan()
        Dim disS As Single, disX As Integer
        Dim speedKeisu As Integer

        With bUD(0)
            xy1_2toAngle_Pos(.oVec.Vec.Now, ePos, disX, disS)

            ' Within 10 of the target the leader neither turns nor moves, but keeps its speed for
            ' later ticks.
            If disS < 10 Then
            Else
                byI = 1
                byN = 1
                ' The sign of the sine of the angle gap picks the turn direction the short way
                ' round. For example, Ang 10 with a target angle of 0 gives minA -10 and byI -1; a
                ' gap over 3° sets byN to 2.
                minA = (disX - .oVec.Vec.Ang)
                If minA <> 0 Then
                    sinA = Math.Sin(minA * 0.017453292519943295)
                    If sinA < 0 Then
                        byI = -1
                    End If
                    AbsA = Math.Abs(minA)
                    If AbsA > 3 Then byN = 2
                    If AbsA > 10 Then byN = 2
                    pr_N_s = .oVec.Vec.Speed * 0.66
                    rMinMax(pr_N_s, 1, pr_N_s)
                    sKa(.oVec.Vec.Ang, byN * byI * pr_N_s)
                    sPlMod(.oVec.Vec.Ang, 360, 360)
                End If
                speedKeisu = 1
                ' Speed grows by Accel each tick, capped at MaxSpeed × spBy.
                sKa(.oVec.Vec.Speed, .oVec.Vec.Accel * speedKeisu)
                rMinMax(.oVec.Vec.Speed, 0, .oVec.Vec.MaxSpeed * spBy)

                sKaPos(.oVec.Vec.Now, fJoPos(Dxy(.oVec.Vec.Ang), .oVec.Vec.Speed), 1)
            End If
        End With
    End Sub

    Sub BoidMoveSonota()
        Dim his As Single, svX As Integer, svH As Single
        Dim h3 As Single, h4 As Single
        Dim Kakudo As Integer, ene As vXyz, kakuHaba As Integer
        kakuHaba = 20
        Kakudo = -kakuHaba
        ene = bUD(0).oVec.Vec.Now
        ' Followers steer to match the leader's current heading, not toward the target.
        Kakudo = bUD(0).oVec.Vec.Ang
        For i = 1 To UBound(bUD)
            With bUD(i)
                his = .bKyori
                xy1_2toAngle_Pos(.oVec.Vec.Now, ene, svX, svH)

                ' h3 is the actual distance minus the preferred one. More than 20 too close moves
                ' the follower away from the leader; more than 20 too far moves it toward the
                ' leader at 1.01 × speed; inside that band there is no correction.
                h3 = svH - his
                If h3 < -kakuHaba Then

                    ' Reverses the leader direction; for example, 270+180=450, and Mod 360 gives
                    ' 90.
                    sKa(svX, 180) : svX = svX Mod 360


                    sKaPos(.oVec.Vec.Now, fJoPos(Dxy(svX), .oVec.Vec.Speed * 1.01), 1)

                ElseIf h3 > kakuHaba Then
                    sKaPos(.oVec.Vec.Now, fJoPos(Dxy(svX), .oVec.Vec.Speed * 1.01), 1)
                Else
                End If
                ' h4 is the follower's distance to the target; it moves forward along its heading
                ' only while that distance is greater than its bKyori.
                xy1_2toAngle_Pos(.oVec.Vec.Now, ePos, svX, h4)

                byI = 1
                byN = 1
                minA = (Kakudo - .oVec.Vec.Ang)
                If minA <> 0 Then
                    sinA = Math.Sin(minA * 0.017453292519943295)
                    If sinA < 0 Then
                        byI = -1
                    End If
                    AbsA = Math.Abs(minA)
                    If AbsA > 3 Then byN = 2
                    If AbsA > 10 Then byN = 2
                    pr_N_s = .oVec.Vec.Speed * 0.66
                    rMinMax(pr_N_s, 1, pr_N_s)
                    sKa(.oVec.Vec.Ang, byN * byI * pr_N_s)
                    sPlMod(.oVec.Vec.Ang, 360, 360)
                End If
                If h4 > his Then
                    Dim sukekei As Integer
                    sukekei = 1
                    sKa(.oVec.Vec.Speed, .oVec.Vec.Accel * sukekei)
                    rMinMax(.oVec.Vec.Speed, 0, .oVec.Vec.MaxSpeed * spBy)
                    sKaPos(.oVec.Vec.Now, fJoPos(Dxy(.oVec.Vec.Ang), .oVec.Vec.Speed), 1)

                End If

            End With
        Next
    End Sub


End Class
