Imports System.Reflection
Imports privaza.m_3DMapJikken

''' <summary>The sortie from the hub and the real-time battle f_20Battle.</summary>
Public Class BattleTests
    <Fact>
    Public Sub TheSortieOpensTheBattleWithTheTwoDeployedFleetsAndTheObstacles()
        Run(Sub()
                Sortie()
                Assert.False(Forms.f_10First.Visible)
                Assert.True(Forms.f_22MMap.Visible)
                ' Fleet 2 was withdrawn in the dispatch: the player's two fleets and the enemy's two.
                Assert.Equal({1, 1}, {FDst(0).cnt, FDst(1).cnt})
                For k = 0 To 1
                    Assert.Equal(ffiAlloD(0, GC.SelStage).Dat(k).oVec.Vec.Now, UD(UCoi0(k).st).oVec.Vec.Now)
                Next
                Assert.Equal(UD.Where(Function(u) u.A_Side = 1).Sum(Function(u) CInt(u.D_Ships(0))), CInt(FlSide(1, 0)))
                ' The view draws the ships at their places, and zoomed out the enemy and the obstacles too.
                Assert.True(Drawn(UD(1).oVec.Vec.Now), "fleet not drawn")
                Click(Forms.f_20Battle.lz03)
                Assert.True(Drawn(UD(UDst(1).st).oVec.Vec.Now, 8), "enemy not drawn")
                Assert.True(Drawn(AstD.First(Function(a) a.GID > -1 AndAlso Seen(a.Vec.Now)).Vec.Now), "obstacle not drawn")
            End Sub)
    End Sub

    <Fact>
    Public Sub FleetsMoveAndFireShipsAreLostAndTheBarsFall()
        Run(Sub()
                ' Both flagship units bring 1000 ships, so that neither is lost, which would end the battle.
                Sortie(Sub()
                           EnemyNear()
                           For s = 0 To 1
                               ffiFD(s, ffiAlloD(s, GC.SelStage).Dat(0).FID).UD(0).D_Ships(0) = 1000
                           Next
                       End Sub)
                Dim f = Forms.f_20Battle, now = UD(0).oVec.Vec.Now
                Dim bar = DirectCast(Field(f, "prIFB"), Object(,))(1, 0), w = bar.Width, yuui = SideWidth(1)
                Dim fired = False
                ' A pixel of a bar is some dozens of ships: the battle runs until the bars have lost one.
                For i = 1 To 1000
                    Tick()
                    fired = fired Or beD.Any(Function(b) b.AniID > -1) Or MisD.Any(Function(m) m.AniID > -1)
                    If i Mod 50 = 0 Then
                        f.VsDisp_Com()
                        If bar.Width < w And SideWidth(1) < yuui Then Exit For
                    End If
                Next
                Assert.True(fired, "nothing fired")
                Assert.NotEqual(now, UD(0).oVec.Vec.Now)
                Assert.True(FlSide(1, 1) < FlSide(1, 0) And FlSide(0, 1) <= FlSide(0, 0))
                Assert.Equal(UD.Where(Function(u) u.A_Side = 1).Sum(Function(u) CInt(u.D_Ships(1))), CInt(FlSide(1, 1)))
                f.VsDisp_Com()
                Assert.True(bar.Width < w, "fleet bar did not fall")
                Assert.True(SideWidth(1) < yuui, "war-situation bar did not fall")
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingAFleetsDestinationChangesItsCourse()
        Run(Sub()
                Sortie()
                Dim f = Forms.f_20Battle
                Dim from = Screen(UD(0).oVec.Vec.Last), dest = New Point(from.X, from.Y + 150)
                ' The pointer finds the destination marker on a move (checked every third millisecond).
                Repeat(Sub() Mouse(f.iBack, "Move", from.X, from.Y), Function() clNML = 2)
                Mouse(f.iBack, "Down", from.X, from.Y)
                Assert.False(f.bTimer.Enabled)
                Repeat(Sub() Mouse(f.iBack, "Move", dest.X, dest.Y), Function() Screen(UD(0).oVec.Vec.Last) = dest)
                Mouse(f.iBack, "Up", dest.X, dest.Y)
                Assert.True(f.bTimer.Enabled)
                f.bTimer.Enabled = False
                Dim y = UD(0).oVec.Vec.Now.y
                Assert.True(UD(0).oVec.Vec.Last.y > y + 100)
                For i = 1 To 150 : Tick() : Next
                Assert.True(UD(0).oVec.Vec.Now.y > y, "the fleet did not turn to its new destination")
            End Sub)
    End Sub

    <Fact>
    Public Sub RetreatAsksAndReturnsToTheHubAndASecondSortieStartsAfresh()
        Run(Sub()
                Sortie()
                Dim f = Forms.f_20Battle, n = GC.A_TettaiCnt
                AnswerMsg(False)
                f.bu_runaway.PerformClick()
                Assert.True(f.Visible And f.bTimer.Enabled)
                f.bu_runaway.PerformClick()
                Pump(Function() Forms.f_10First.Visible)
                Assert.True(f.IsDisposed)
                Assert.Empty(Application.OpenForms.OfType(Of f_22MMap)())
                Assert.Equal(n + 1, GC.A_TettaiCnt)
                Click(Forms.f_10First.buSyutugeki)
                Pump(Function() Forms.f_20Battle.bTimer.Enabled)
                Dim t = GC.BNowTime
                Tick()
                Assert.Equal(t.AddSeconds(10), GC.BNowTime)
            End Sub)
    End Sub

    <Fact>
    Public Sub SpeedButtonsRunTheTimerFasterOrSlowerAndPauseHoldsThroughAClickOnTheMap()
        Run(Sub()
                Sortie()
                Dim f = Forms.f_20Battle, iv As New List(Of Integer)
                For Each b In {f.busp2, f.buSp1, f.buSp0}
                    b.PerformClick()
                    Assert.True(f.bTimer.Enabled)
                    iv.Add(f.bTimer.Interval)
                Next
                Assert.True(iv(0) > iv(1) And iv(1) > iv(2) And iv(2) > 0, String.Join(",", iv))
                f.buSp3.PerformClick()
                Assert.False(f.bTimer.Enabled)
                Click(f.iBack)
                Dim t = GC.BNowTime
                Idle(0.5)
                Assert.Equal(t, GC.BNowTime)
                f.buSp3.PerformClick()
                Assert.Equal(iv(2), f.bTimer.Interval)
                Pump(Function() GC.BNowTime > t)
            End Sub)
    End Sub

    <Fact>
    Public Sub ZoomingWithTheWheelOverTheMiniMapKeepsTheShipsWhereThePointerFindsThem()
        Run(Sub()
                Sortie()
                Forms.f_20Battle.bTimer.Enabled = False
                For i = 1 To 3
                    GetType(Control).GetMethod("OnMouseWheel", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.f_22MMap, {New MouseEventArgs(MouseButtons.None, 0, 50, 50, 120)})
                Next
                Assert.Equal(0.82, GC.Dfby, 3)
                Assert.True(Drawn(UD(1).oVec.Vec.Now), "the ship is drawn away from its place")
                Dim from = Screen(UD(0).oVec.Vec.Last)
                Repeat(Sub() Mouse(Forms.f_20Battle.iBack, "Move", from.X, from.Y), Function() clNML = 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub UnitsFireOnceTheirCountdownRunsOutAndBeamsAndGravityReachOnlyWhatTheyMeet()
        Run(Sub()
                Sortie()
                ' The first unit in a side's firing order is still counting down; the others have run out, fire and count again.
                Dim order = UDRnd(0).Ui
                For i = 0 To UBound(order)
                    UD(order(i)).B_AttPow(1) = If(i = 0, 1, 0)
                Next
                UnitAttackSerch()
                Assert.All(order.Skip(1), Sub(u) Assert.True(UD(u).B_AttPow(1) > 0))
                ' A beam from (0,0) to (10,0) meets a unit of radius 2 at (5,0), and none at (20,0), past its end.
                Dim v As VectorD, hit As vXyz, tip As vXyz
                tip.x = 10 : v.r = 2
                v.Now.x = 5
                Assert.True(CalcColPos_2DCircleRay_Bef(v, Nothing, tip, hit))
                Assert.Equal(3.0F, hit.x, 3)
                v.Now.x = 20
                Assert.False(CalcColPos_2DCircleRay_Bef(v, Nothing, tip, hit))
                ' An asteroid without gravity meeting a unit is not pulled, whatever asteroid has the unit's number.
                AstD(0).GID = 0 : AstD(1).GID = 2
                KoAr(0).oID = 1 : KoAr(0).uID = 1
                KoAr(1).oID = 0 : KoAr(1).uID = 0
                Dim now = AstD(1).Vec.Now
                Coll_GarvOnAst_Bef(0, 1)
                Assert.Equal(now, AstD(1).Vec.Now)
                ' An auto fleet's choice keeps the weights its situation gave, with a little chance added.
                Dim w(8) As Single
                w(C_D_Toppa) = 5
                randomDousa(w)
                Assert.True(w(C_D_Toppa) >= 5)
            End Sub)
    End Sub

    ''' <summary>New game; fleet 2 withdrawn in the dispatch (a right click on its card), two deployed; pSetup, then 出撃 until the battle runs.</summary>
    Private Sub Sortie(Optional pSetup As Action = Nothing)
        NewGame()
        OnForm(Of f_14dispatch)(Sub(d)
                                    Mouse(d.iFl02, "Down", 5, 5, MouseButtons.Right)
                                    Mouse(d.iFl02, "Up", 5, 5, MouseButtons.Right)
                                    d.buClose.PerformClick()
                                End Sub, Function(d) d.Enabled)
        Click(Forms.f_10First.buDispatch)
        Assert.Equal(-1, ffiAlloD(0, GC.SelStage).Dat(2).FID)
        If pSetup IsNot Nothing Then pSetup()
        Click(Forms.f_10First.buSyutugeki)
        Pump(Function() Forms.f_20Battle.bTimer.Enabled)
    End Sub

    ''' <summary>One tick of the battle's timer, through its handler.</summary>
    Private Sub Tick()
        GetType(f_20Battle).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.f_20Battle, {Nothing, EventArgs.Empty})
    End Sub

    Private Sub Repeat(pAct As Action, pUntil As Func(Of Boolean))
        For i = 1 To 300
            pAct()
            If pUntil() Then Return
            Threading.Thread.Sleep(1)
        Next
        Assert.True(pUntil(), "the pointer got no answer")
    End Sub

    ''' <summary>Where map point p is on the battle view (the inverse of its pointer's map point).</summary>
    Private Function Screen(p As vXyz) As Point
        Dim d As vXyz = Field(Forms.f_20Battle, "disPos")
        Return New Point(CInt((p.x - GC.DGen.x) * GC.Dfby + d.x), CInt((p.y - GC.DGen.y) * GC.Dfby + d.y))
    End Function

    Private Function Seen(p As vXyz) As Boolean
        Return Forms.f_20Battle.iBack.ClientRectangle.Contains(Screen(p))
    End Function

    ''' <summary>Something is drawn on the battle view within pR px of map point p.</summary>
    Private Function Drawn(p As vXyz, Optional pR As Integer = 2) As Boolean
        Dim s = Screen(p), bm = DirectCast(Forms.f_20Battle.iBack.Image, Bitmap), d = Enumerable.Range(-pR, 2 * pR + 1)
        Return d.Any(Function(dx) d.Any(Function(dy) bm.GetPixel(s.X + dx, s.Y + dy).A > 0))
    End Function

    ''' <summary>The width of side pSide's colour on the war-situation bar.</summary>
    Private Function SideWidth(pSide As Integer) As Integer
        Dim bm = DirectCast(Forms.f_20Battle.iYuui_w.Image, Bitmap)
        Return Enumerable.Range(0, bm.Width).Count(Function(x) bm.GetPixel(x, 0).ToArgb() = AColor(pSide).ToArgb())
    End Function
End Class
