Imports System.IO

''' <summary>The fleet screens the hub opens: organisation f_11Hensei, assignment f_12Assign, placement f_13Placement, sortie fleets f_14dispatch.</summary>
Public Class FleetTests
    ''' <summary>Centre of cell (pC, pR) on f_11Hensei's formation board.</summary>
    Private Function Cell(pC As Integer, pR As Integer) As Point
        Return New Point(pC * m_frm1.masuwh + m_frm1.masuwh \ 2, pR * m_frm1.masuwh + m_frm1.masuwh \ 2)
    End Function

    Private Function At(pU As UnitData) As Point
        Return New Point(pU.oVec.Vec.relPos.x, pU.oVec.Vec.relPos.y)
    End Function

    ''' <summary>A quick press and release on f_11Hensei's board at pFrom, released at pTo (a drag) if given.</summary>
    Private Sub Board(f As f_11Hensei, pFrom As Point, Optional pButton As MouseButtons = MouseButtons.Left, Optional pTo As Point? = Nothing)
        Dim t = If(pTo, pFrom)
        Mouse(f.iJin, "Down", pFrom.X, pFrom.Y, pButton)
        Mouse(f.iJin, "Up", t.X, t.Y, pButton)
    End Sub

    ''' <summary>Picks on f_11Hensei's palette the pN-th shown ship type with stock left (pLeft False: with none), and returns that type.</summary>
    Private Function PickType(f As f_11Hensei, pN As Integer, Optional pLeft As Boolean = True) As Integer
        Mouse(f.buSID, "Move", 5, 5)
        Dim bu = f.panShips.Controls.OfType(Of Button)().Where(Function(x) x.Visible AndAlso (CInt(x.Text) > 0) = pLeft).OrderBy(Function(x) x.Name).ElementAt(pN)
        Mouse(bu, "Up", 5, 5)
        ' The button shows the stock left of the type it picks.
        Assert.Equal(CStr(SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(2)), bu.Text)
        Return f11_SID(SelSide)
    End Function

    ''' <summary>The hub's button pBu opens screen T; once its help boxes are answered pAct runs on it as a player acts, and must close it (a failure closes it and is raised here).</summary>
    Private Sub OnScreen(Of T As Form)(pBu As Button, pAct As Action(Of T))
        Dim seen = False, act As Action(Of T) = Nothing, err As Exception = Nothing
        act = Sub(f)
                  If Not f.Enabled Then OnForm(act, Function(x) x.Enabled) : Return
                  seen = True
                  Try
                      pAct(f)
                  Catch ex As Exception
                      err = ex
                      f.Dispose()
                  End Try
              End Sub
        OnForm(act, Function(f) f.Enabled)
        Click(pBu)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Assert.True(seen, GetType(T).Name & " did not open")
        Assert.Empty(Application.OpenForms.OfType(Of T)())
    End Sub

    Private Function Squadrons(pFi As Integer) As String
        Return String.Join(" ", ffiFD(SelSide, pFi).UD.Select(Function(u) u.B_SID & ":" & u.D_Ships(0) & "@" & u.oVec.Vec.relPos.x & "," & u.oVec.Vec.relPos.y))
    End Function

    <Fact>
    Public Sub OrganisingAFleetShowsOnTheHubAndAfterARestart()
        Run(Sub()
                NewGame()
                Dim after = ""
                OnScreen(Of f_11Hensei)(Forms.f_10First.buHensei,
                    Sub(f)
                        f.bu0.PerformClick()
                        ' Each redraw of the board lets go of the picture it replaces.
                        Dim boardImage = f.iJin.Image
                        Dim ud = ffiFD(SelSide, 0).UD
                        ' Two squadrons (slots 8 and 9) are taken off, then one of each of two types put back.
                        Board(f, At(ud(9)), MouseButtons.Right)
                        Board(f, At(ud(8)), MouseButtons.Right)
                        Assert.Equal(0, ffiFD(SelSide, 0).UD(8).D_Ships(0) + ffiFD(SelSide, 0).UD(9).D_Ships(0))
                        Assert.Throws(Of ArgumentException)(Function() boardImage.Width)
                        Dim t1 = PickType(f, 0), left1 = SMst1(SelSide, t1).C_Hoyuu(2)
                        Board(f, Cell(1, 9))
                        Dim t2 = PickType(f, 1)
                        Board(f, Cell(9, 9))
                        ud = ffiFD(SelSide, 0).UD
                        Assert.Equal({t1, SMst1(SelSide, t1).C_Fleet(0), t2, SMst1(SelSide, t2).C_Fleet(0)}, {ud(8).B_SID, ud(8).D_Ships(0), ud(9).B_SID, ud(9).D_Ships(0)})
                        Assert.Equal(left1 - 1, SMst1(SelSide, t1).C_Hoyuu(2))
                        ' A drag moves slot 9 to another cell, snapped to its centre.
                        Board(f, Cell(9, 9), pTo:=Cell(9, 1) + New Size(3, -4))
                        Assert.Equal(Cell(9, 1), At(ffiFD(SelSide, 0).UD(9)))
                        ' A click on the formation strip's middle thumbnail places all ten squadrons as it shows.
                        Mouse(f.iSJBook, "Move", f.iSJBook.Width \ 2, f.iSJBook.Height \ 2)
                        Dim js = CInt(Field(f, "SelJS"))
                        Assert.True(js > -1)
                        ' A second click on it takes its ship types too.
                        For i = 1 To 2
                            Mouse(f.iSJBook, "Down", f.iSJBook.Width \ 2, f.iSJBook.Height \ 2)
                            Mouse(f.iSJBook, "Up", f.iSJBook.Width \ 2, f.iSJBook.Height \ 2)
                            ud = ffiFD(SelSide, 0).UD
                            Assert.Equal(JMst(js).B_Pos.Select(Function(p) p.x & "," & p.y), ud.Select(Function(u) u.oVec.Vec.relPos.x & "," & u.oVec.Vec.relPos.y))
                        Next
                        Assert.Equal(JMst(js).B_SID, ud.Select(Function(u) u.B_SID))
                        ' A 30 px drag on the cruiser strip, over half its cell pitch, steps it by a column.
                        Dim aj = CInt(Field(f, "SeliAJ"))
                        Mouse(f.iAJBook, "Down", 100, 10)
                        Mouse(f.iAJBook, "Up", 70, 10)
                        Assert.NotEqual(aj, CInt(Field(f, "SeliAJ")))
                        after = Squadrons(0)
                        File.Delete(Path.Combine(Folder, "SaveD", "ffFleetD.dat"))
                        f.buOk.PerformClick()
                    End Sub)
                Assert.Equal(after, Squadrons(0))
                ContinueGame()
                Assert.Equal(after, Squadrons(0))
            End Sub)
    End Sub
    <Fact>
    Public Sub AShipTypeWithNoStockLeftIsNotPlaced()
        Run(Sub()
                NewGame()
                OnScreen(Of f_11Hensei)(Forms.f_10First.buHensei,
                    Sub(f)
                        f.bu0.PerformClick()
                        For u = 9 To 3 Step -1
                            Board(f, At(ffiFD(SelSide, 0).UD(u)), MouseButtons.Right)
                        Next
                        Assert.Equal(3, ffiFD(SelSide, 0).UD.Count(Function(u) u.D_Ships(0) > 0))
                        ' The type with the least stock left is placed until none is left.
                        Dim t = Enumerable.Range(0, 6).Where(Function(i) SMst1(SelSide, i).C_Hoyuu(2) > 0).OrderBy(Function(i) SMst1(SelSide, i).C_Hoyuu(2)).First()
                        Dim n = SMst1(SelSide, t).C_Hoyuu(2)
                        Assert.InRange(n, 1, 7)
                        Dim bu = f.panShips.Controls("buS" & Array.IndexOf(DirectCast(Field(f, "pr_HaveShips"), Integer()), t))
                        Mouse(f.buSID, "Move", 5, 5)
                        Mouse(bu, "Up", 5, 5)
                        For i = 1 To n
                            Board(f, Cell(i, 10))
                        Next
                        Assert.Equal("0", bu.Text)
                        ' One more squadron takes another type that has stock; a squadron of another type is not repainted.
                        Board(f, Cell(0, 0))
                        Dim last = ffiFD(SelSide, 0).UD(3 + n)
                        Assert.True(last.D_Ships(0) > 0)
                        Assert.NotEqual(t, last.B_SID)
                        Board(f, At(last))
                        Assert.NotEqual(t, ffiFD(SelSide, 0).UD(3 + n).B_SID)
                        Assert.Equal(0, SMst1(SelSide, t).C_Hoyuu(2))
                        f.buOk.PerformClick()
                    End Sub)
                Assert.All(Enumerable.Range(0, 6), Sub(i) Assert.True(SMst1(SelSide, i).C_Hoyuu(2) >= 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub AssigningAndClearingACommanderOnAFleetShowsOnTheHub()
        Run(Sub()
                NewGame()
                Dim uid = ""
                OnScreen(Of f_11Hensei)(Forms.f_10First.buHensei,
                    Sub(f)
                        f.bu3.PerformClick()
                        Assert.Equal(3, SelFi(SelSide))
                        Assert.NotEqual("", ffiFD(SelSide, 3).AUID(0))
                        Mouse(f.iFace0, "Up", 5, 5, MouseButtons.Right)
                        Assert.Equal("", ffiFD(SelSide, 3).AUID(0))
                        PickCard(0, 0)
                        Mouse(f.iFace0, "Up", 5, 5)
                        uid = ffiFD(SelSide, 3).AUID(0)
                        Assert.NotEqual("", uid)
                        Assert.Contains(retName_AUID(uid, 1, ""), f.lN0.Text)
                        f.buOk.PerformClick()
                    End Sub)
                Assert.Contains(retName_AUID(uid, 1, ""), Forms.f_10First.lInfo.Text)
                ContinueGame()
                Assert.Equal(uid, ffiFD(SelSide, 3).AUID(0))
            End Sub)
    End Sub

    ''' <summary>On f_12Assign, the pointer over post pPost's face, then released with pButton.</summary>
    Private Sub Post(f As f_12Assign, pPost As Integer, pButton As MouseButtons)
        Dim c = eiFaP(pPost).Ce
        Mouse(f.iPic, "Move", CInt(c.x), CInt(c.y))
        Mouse(f.iPic, "Up", CInt(c.x), CInt(c.y), pButton)
    End Sub

    ''' <summary>On f_12Assign, preset pDi is checked by the pointer and clicked, and 登録 (pSave) or 読込 on its panel.</summary>
    Private Sub Preset(f As f_12Assign, pDi As Integer, pSave As Boolean)
        Dim rb = DirectCast(f.paRbDat.Controls("rbDat" & RetStr0(pDi, 2)), RadioButton)
        Mouse(rb, "Move", 5, 5)
        Mouse(rb, "Down", 5, 5)
        Mouse(rb, "Up", 5, 5)
        Assert.True(f.paSelect.Visible)
        Dim bu = If(pSave, f.buSave, f.buLoad)
        Mouse(bu, "Move", 5, 5)
        bu.PerformClick()
    End Sub

    <Fact>
    Public Sub AnAssignmentPresetIsSavedAndLoaded()
        Run(Sub()
                NewGame()
                Dim fleet = DirectCast(ffiFD(SelSide, 0).AUID.Clone(), String())
                OnScreen(Of f_12Assign)(Forms.f_10First.buAssign,
                    Sub(f)
                        f.rbFNo0.PerformClick()
                        ' The post label keeps the commander's post and name while the pointer is on his face.
                        Dim postLabel = f.elN.Text, c = eiFaP(0).Ce
                        Mouse(f.iPic, "Move", CInt(c.x), CInt(c.y))
                        Assert.Equal(postLabel, f.elN.Text)
                        Preset(f, 1, True)
                        ' The staff are cleared post by post, then the preset brings them back.
                        Post(f, 1, MouseButtons.Right)
                        Post(f, 0, MouseButtons.Right)
                        Assert.Equal({"", ""}, ffiFD(SelSide, 0).AUID.Take(2))
                        Preset(f, 1, False)
                        Assert.Equal(fleet, ffiFD(SelSide, 0).AUID)
                        File.Delete(Path.Combine(Folder, "SaveD", "AssFlD.dat"))
                        f.buClose.PerformClick()
                    End Sub)
                Assert.Contains(retName_AUID(fleet(0), 1, "-"), Forms.f_10First.lInfo.Text)
                Dim saved = File.ReadAllLines(Path.Combine(Folder, "SaveD", "AssFlD.dat"), Sjis)
                Assert.Equal(String.Join(",", fleet), String.Join(",", saved(1).Split(","c).Skip(SelSide * 6).Take(6)))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyFleetIsNotSavedAsAPreset()
        Run(Sub()
                NewGame()
                OnScreen(Of f_12Assign)(Forms.f_10First.buAssign,
                    Sub(f)
                        f.rbFNo4.PerformClick()
                        Post(f, 0, MouseButtons.Right)
                        Assert.All(ffiFD(SelSide, 4).AUID, Sub(x) Assert.Equal("", x))
                        Preset(f, 2, True)
                        Assert.Contains("登録する艦隊別配属情報がありません。", Messages.Last())
                        f.buClose.PerformClick()
                    End Sub)
                Dim saved = File.ReadAllLines(Path.Combine(Folder, "SaveD", "AssFlD.dat"))
                Assert.Equal(",,,,,,,,,,,", saved(2))
            End Sub)
    End Sub

    ''' <summary>Sortie slot pK of side SelSide on the selected stage: the fleet in it, -1 when empty.</summary>
    Private Function Slot(pK As Integer) As Integer
        Return ffiAlloD(SelSide, GC.SelStage).Dat(pK).FID
    End Function

    ''' <summary>On f_14dispatch, fleet card pFi is pressed at its centre, dragged by the pointer to pTo (client point), and released.</summary>
    Private Sub Drag(f As f_14dispatch, pFi As Integer, pTo As Point)
        Dim card = DirectCast(f.Controls("iFl" & RetStr0(pFi, 2)), Control)
        Cursor.Position = f.PointToScreen(card.Location + New Size(card.Width \ 2, card.Height \ 2))
        Mouse(card, "Down", card.Width \ 2, card.Height \ 2)
        Cursor.Position = f.PointToScreen(pTo)
        Pump(Function()
                 Mouse(card, "Move", card.Width \ 2, card.Height \ 2)
                 Return Math.Abs(card.Left + card.Width \ 2 - pTo.X) + Math.Abs(card.Top + card.Height \ 2 - pTo.Y) < 8
             End Function, 5)
        Mouse(card, "Up", card.Width \ 2, card.Height \ 2)
    End Sub

    Private Function Centre(c As Control) As Point
        Return c.Location + New Size(c.Width \ 2, c.Height \ 2)
    End Function

    <Fact>
    Public Sub TwoFleetsPutIntoSortieSlotsAndOneTakenOutAreSaved()
        Run(Sub()
                NewGame()
                Assert.Equal({0, 1, 2, -1, -1}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                OnScreen(Of f_14dispatch)(Forms.f_10First.buDispatch,
                    Sub(f)
                        Drag(f, 3, Centre(f.iGoFl3))
                        Drag(f, 4, Centre(f.iGoFl4))
                        Assert.Equal({0, 1, 2, 3, 4}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        ' A right click on a card in a slot takes it out.
                        Mouse(f.iFl01, "Down", 5, 5, MouseButtons.Right)
                        Mouse(f.iFl01, "Up", 5, 5, MouseButtons.Right)
                        Assert.Equal({0, -1, 2, 3, 4}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        ' Dropped on a taken slot, a card swaps with the one there.
                        Drag(f, 4, Centre(f.iGoFl0))
                        Assert.Equal({4, -1, 2, 3, 0}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        File.Delete(Path.Combine(Folder, "SaveD", "ffAlloD.dat"))
                        f.buClose.PerformClick()
                    End Sub)
                ContinueGame()
                Assert.Equal({4, -1, 2, 3, 0}, Enumerable.Range(0, 5).Select(AddressOf Slot))
            End Sub)
    End Sub

    <Fact>
    Public Sub ACardDroppedOffTheSlotsChangesNoSlot()
        Run(Sub()
                NewGame()
                OnScreen(Of f_14dispatch)(Forms.f_10First.buDispatch,
                    Sub(f)
                        ' Inside the frame but between slots, then a fleet with no slot dragged out of the frame.
                        Dim home = f.iFl03.Location
                        Drag(f, 3, New Point(f.iWaku.Left + f.iWaku.Width \ 2, (f.iGoFl3.Bottom + f.iGoFl1.Top) \ 2))
                        Assert.Equal(home, f.iFl03.Location)
                        Drag(f, 3, New Point(f.iWaku.Right + 150, f.iWaku.Bottom - 30))
                        Assert.Equal({0, 1, 2, -1, -1}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        ' A fleet in a slot dragged out of the frame leaves it.
                        Drag(f, 2, New Point(f.iWaku.Right + 150, f.iWaku.Bottom - 30))
                        Assert.Equal({0, 1, -1, -1, -1}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        f.buClose.PerformClick()
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub APlacementPickedLoadsOnTheStage()
        Run(Sub()
                NewGame()
                OnScreen(Of f_14dispatch)(Forms.f_10First.buDispatch,
                    Sub(f)
                        Mouse(f.iFl00, "Down", 5, 5, MouseButtons.Right)
                        Mouse(f.iFl00, "Up", 5, 5, MouseButtons.Right)
                        f.buClose.PerformClick()
                    End Sub)
                Assert.Equal(-1, Slot(0))
                OnScreen(Of f_13Placement)(Forms.f_10First.buPlace,
                    Sub(f)
                        Assert.Equal(GC.SelStage, f.cmbStage.SelectedIndex)
                        ' Now is the placement last saved; No1 has nothing behind it and changes nothing.
                        Click(f.rbDat00)
                        Assert.Equal(-1, Slot(0))
                        Click(f.rbDat01)
                        Assert.Equal(-1, Slot(0))
                        ' 初期化 brings back the stage's first placement.
                        Click(f.rbDat08)
                        Assert.Equal({0, 1, 2, -1, -1}, Enumerable.Range(0, 5).Select(AddressOf Slot))
                        f.buClose.PerformClick()
                    End Sub)
                ContinueGame()
                Assert.Equal({0, 1, 2, -1, -1}, Enumerable.Range(0, 5).Select(AddressOf Slot))
            End Sub)
    End Sub
End Class
