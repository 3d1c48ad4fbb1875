' Mouse handling for the battle form: a vertical drag on either zoom handle rescales the view, and
' a press on the background records the start of a drag and, for a clicked unit, snapshots its
' vectors. The zoom drag runs in order: MouseDown stores the anchor y and the starting scale,
' MouseMove derives the new scale from the pointer offset and re-clamps the view centre, and
' MouseUp restarts the timer. ZdrFlg is the shared state that lets MouseMove act only between
' MouseDown and MouseUp or MouseLeave. After each step, l2Disp refreshes the information labels.
' While pr_TutoFlg is set, every handler here returns at once.
Option Strict Off
Option Explicit On

Imports vb = Microsoft.VisualBasic

Partial Public Class f_20Battle 'フォーム　バトル
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts a zoom drag by storing the anchor y and GC.Dfby and hiding the lz labels. A left
    ''' press also stops bTimer until MouseUp calls TimerSadou.
    ''' </summary>
    Private Sub iZoom_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iZoom0.MouseDown, iZoom1.MouseDown
        If pr_TutoFlg = True Then Exit Sub
        ZdrFlg = 1
        drPos(0).y = e.Y
        ZoomSt = GC.Dfby
        lz_Vis(False)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            bTimer.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Leaving a handle hides both handles, ends the drag and shows the lz labels again.
    ''' </summary>
    Private Sub iZoom_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles iZoom0.MouseLeave, iZoom1.MouseLeave
        If pr_TutoFlg = True Then Exit Sub
        iZoom0.Visible = False
        iZoom1.Visible = False
        ZdrFlg = 0
        lz_Vis(True)
    End Sub

    Private Sub iZoom_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iZoom0.MouseMove, iZoom1.MouseMove
        If pr_TutoFlg = True Then Exit Sub
        If ZdrFlg <> 0 Then
            ' The scale changes only while reTiming(3) is 0, but l2Disp still runs on every move
            ' during a drag.
            If reTiming(3) = 0 Then
                drPos(1).y = e.Y
                '' '角度表示で倍率を変更する
                GC.Dfby = ZoomSt + (drPos(1).y - drPos(0).y) * 0.002
                rMinMax(GC.Dfby, ZMin, ZMax)

                Dfby_Izon()
                '中心拡大縮小
                GC.DGen = AnchorD.Pos
                DGenTotonoe()
                ' When f_rMinMax returns nonzero, the anchor moves to the current pointer and
                ' scale, so later movement is measured from this point.
                If f_rMinMax(GC.Dfby, ZMin, ZMax) <> 0 Then
                    drPos(0).y = e.Y
                    ZoomSt = GC.Dfby
                End If
                comGifDispBef()
            End If
            l2Disp()
        End If
    End Sub

    Private Sub iZoom_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iZoom0.MouseUp, iZoom1.MouseUp
        If pr_TutoFlg = True Then Exit Sub
        ZdrFlg = 0
        lz_Vis(True)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            TimerSadou()
        End If
    End Sub

    ''' <summary>
    ''' Shows the interval in lCTime and restarts bTimer only when GC.TimerInterval is below
    ''' C_TimMax; otherwise the timer stays off.
    ''' </summary>
    Private Sub TimerSadou()
        If GC.TimerInterval < C_TimMax Then
            lCTime.Text = GC.TimerInterval
            bTimer.Enabled = True
            bTimer.Interval = GC.TimerInterval
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the eight lz labels together; they are hidden for the length of a zoom drag.
    ''' </summary>
    Private Sub lz_Vis(ByVal pflg As Boolean)
        lz00.Visible = pflg
        lz01.Visible = pflg
        lz02.Visible = pflg
        lz03.Visible = pflg
        lz10.Visible = pflg
        lz11.Visible = pflg
        lz12.Visible = pflg
        lz13.Visible = pflg
    End Sub

    Private Sub iBack_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iBack.MouseDown
        Dim mDisPos As vXyz
        Dim tPos As vXyz
        Dim mTarY As Integer
        Dim mTarX As Integer

        If pr_TutoFlg = True Then Exit Sub

        ' SetClDr runs before the right-button exit, so a right press still records clDrP(0).
        SetClDr(clDrP(0), e)

        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        '書込直後なら

        If (e.Button = Windows.Forms.MouseButtons.Left) And (iKirikae0.Tag = 1) Then
            SetClPos(tPos, e)
            mDisPos.x = disPos.x
            mDisPos.y = disPos.y
            sKaPos(tPos, mDisPos, -1)
            tPos = fJoPos(tPos, pr_1_Dfby)

            Dim mGenPos As vXyz
            mGenPos = fKaPos(tPos, GC.DGen, 1.0F)
            mTarY = rRndCI(UBound(UD), 0)
            mTarX = rRndCI(0, 1)
            BeamNewAdd(mTarY, mTarX, UD(mTarY).oVec.Vec.Now, mGenPos)
            BombNewAdd(rRndCI(4, 0), rRndCI(6, 0), mGenPos)
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            bTimer.Enabled = False
        End If
        ' Stores the drag start (pointer, centre, scale and angles) for use by the later drag
        ' handling.
        drFlg = 1
        pr_DsSide = clSide
        pr_DsFno = clFNo
        SetClPos(drPos(0), e)
        mGen = GC.DGen
        pr_LMotoby = GC.Dfby

        mAng = GC.DAng
        xy1_2toAngleNomi_Pos(mGen, drPos(0), mAng1)
        mGen0 = GC.DGen
        xy1_2toAngleNomi_Pos(GC.BCGen, mGen, mCAng)
        ZahyouKaiten0()

        Dim f1 As Boolean
        ' A unit counts as grabbed only when it is on the player's side or zPMode is at least 2,
        ' and clNML is not -1.
        f1 = ((clSide = GC.PSide) Or (zPMode >= 2)) And (clNML > -1)
        ' The unit is UD(UCoi0(FDst(clSide).st + clFNo).st). clNML chooses which vectors are
        ' copied into mLas and mMidd.
        If clNML = 2 And f1 Then
            mLas = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Last
            mMoveMode = UD(UCoi0(FDst(clSide).st + clFNo).st).A_ModeMove
            pr_ParaPos = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Now
        ElseIf clNML = 0 And f1 Then
            mLas = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Now
            mMoveMode = UD(UCoi0(FDst(clSide).st + clFNo).st).A_ModeMove
            pr_ParaPos = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Now
        ElseIf clNML = 1 And f1 Then
            mMidd = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Midd
            mLas = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Last
            mMoveMode = UD(UCoi0(FDst(clSide).st + clFNo).st).A_ModeMove
            pr_ParaPos = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Now
            byP = 1.0F
            byPN = 0.99F
            ' byPN is symmetric around clUDi 5: 5 gives 0.1, 4 or 6 give 0.9, 3 or 7 give 0.95,
            ' and any other value keeps 0.99.
            Select Case clUDi
                Case 5
                    byPN = 0.1F
                Case 4, 6
                    byPN = 0.9F
                Case 3, 7
                    byPN = 0.95F
                Case 2, 8
                    byPN = 0.99F
                Case 1, 9
                    byPN = 0.99F
                Case Else
            End Select

        ElseIf clNML = 3 And f1 Then
            mLas = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Last
            mMoveMode = UD(UCoi0(FDst(clSide).st + clFNo).st).A_ModeMove
            pr_ParaPos = UD(UCoi0(FDst(clSide).st + clFNo).st).oVec.Vec.Now
            pr_HC_FNo = clrFno
        End If
        l2Disp()
        comGifDispBef()
    End Sub

    ''' <summary>
    ''' Builds text only for the labels that are visible. The visible rectangle is the centre minus
    ''' half the control size divided by the scale; for example, width 800 at scale 2 with centre x
    ''' 5000 gives a left edge of 4800.
    ''' </summary>
    Sub l2Disp()
        If l1.Visible = True Then
            Dim ngu0 As String
            Dim ngu1 As Single
            ngu1 = pr_1_Dfby
            ngu0 = "表示倍率 " & GC.Dfby & "倍：" & ngu1 & "倍" & vbLf
            ngu0 = ngu0 & "横：" & iBack.Width * ngu1 & "　縦" & iBack.Height * ngu1
            l1.Text = ngu0
        End If
        If l2.Visible = True Then
            Dim mssPos As vXyz
            mssPos.x = GC.DGen.x - iBack.Width / GC.Dfby * 0.5
            mssPos.y = GC.DGen.y - iBack.Height / GC.Dfby * 0.5

            Dim ngu0 As String
            ngu0 = "左上原点sPos.X:" & mssPos.x & " Y:" & mssPos.y & vbLf
            ngu0 = ngu0 & "画面の中心GC.DGen.X:" & GC.DGen.x & " .Y:" & GC.DGen.y & vbLf
            ngu0 = ngu0 & vbLf
            ngu0 = ngu0 & "表示角度　" & GC.DAng & vbLf
            ngu0 = ngu0 & "開始角度　" & mAng1 & " 現在角度　" & mAng2 & NL(2)
            ngu0 = ngu0 & "倍率　" & GC.Dfby & "1/倍率　" & 1 / GC.Dfby & NL(1)
            ngu0 = ngu0 & "倍率×iBack.W　" & GC.Dfby * iBack.Width & "(1/倍率) ×iBack.W　" & (1 / GC.Dfby * iBack.Width) & NL(1)
            ngu0 = ngu0 & "左上原点sPos.X:" & mssPos.x & " Y:" & mssPos.y & NL(1)
            ngu0 = ngu0 & "右下座標:" & mssPos.x + (1 / GC.Dfby * iBack.Width) & " Y:" & (mssPos.y + (1 / GC.Dfby * iBack.Height)) & NL(1)
            ngu0 = ngu0 & "mGen:" & mGen.x & NL(1)
            l2.Text = ngu0
        End If
    End Sub

    ''' <summary>
    ''' Keeps the view centre inside the 10000-unit world. If disWH.x is at least 10000*Dfby, x is
    ''' fixed at 5000. Otherwise x is clamped to kp-disWH.x .. 10000-kp+disWH.x; with disPos.x 200,
    ''' Dfby 2 and disWH.x 300, kp is 100 and the range is -200..10200.
    ''' </summary>
    Sub DGenTotonoe()
        Dim kp As Single
        If disWH.x < 10000 * GC.Dfby Then
            kp = disPos.x / GC.Dfby
            If GC.DGen.x < kp - disWH.x Then GC.DGen.x = kp - disWH.x
            If (10000 - kp) + disWH.x < GC.DGen.x Then GC.DGen.x = (10000 - kp) + disWH.x
        Else
            GC.DGen.x = 5000
        End If


        ' Applies the same clamp to y using disPos.y and disWH.y.
        If disWH.y < 10000 * GC.Dfby Then
            kp = disPos.y / GC.Dfby
            If GC.DGen.y < kp - disWH.y Then GC.DGen.y = kp - disWH.y
            If (10000 - kp) + disWH.y < GC.DGen.y Then GC.DGen.y = (10000 - kp) + disWH.y
        Else
            GC.DGen.y = 5000
        End If

    End Sub

End Class
