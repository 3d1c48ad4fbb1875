Imports System.IO

''' <summary>The commander and equipment window f_19TMado, opened from the hub.</summary>
Public Class CommanderWindowTests
    <Fact>
    Public Sub ChoosingACommanderFromTheStripKeepsHimForTheNextOpening()
        ' Runs the window twice within one game, so a selection made in the first opening can be
        ' checked in the second.
        Run(Sub()
                NewGame()
                Dim chosen = ""
                InWindow(Sub(f)
                             ' Before the drag, the id at index 2 of DispT is recorded as the
                             ' commander that the one-row drag should select.
                             chosen = AMst(DispT(2).n).A_UniID
                             ' The strip dragged up by one row brings the next commander to its top row.
                             Mouse(f.TBook, "Down", 45, 100)
                             ' The pointer is pressed at y 100 and moved to y -25, which is 125
                             ' pixels up and past the strip's top edge.
                             Mouse(f.TBook, "Move", 45, -25)
                             Mouse(f.TBook, "Up", 45, -25)
                             ' The combo box follows the strip, so the drag moves its selection
                             ' from index 0 to index 1.
                             Assert.Equal(1, f.cmbT.SelectedIndex)
                             Assert.Equal(chosen, Field(f, "SelAUI"))
                         End Sub)
                ' The player's own commander is excluded here, so the check on the second opening
                ' cannot pass merely because the selection fell back to him.
                Assert.NotEqual(GC.PCUID, chosen)
                ' The second opening starts with SelAUI still on the commander chosen in the
                ' first.
                InWindow(Sub(f) Assert.Equal(chosen, Field(f, "SelAUI")))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheCatalogueScrollsByDragAndJumpsToACategoryAndNamesTheIconUnderThePointer()
        Run(Sub()
                ' Five kinds at least, so that the catalogue has a column to scroll to.
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.A_YID = 2) > -1 And IcDat.Where(Function(x) x.A_UniID <> "" And x.B_IM.A_YID < 4).Select(Function(x) x.B_IM.A_YID & "-" & x.B_IM.A_SyuID).Distinct().Count() >= 5)
                InWindow(Sub(f)
                             ' The count label gives the number of IcDat entries with A_YID below
                             ' 5, followed by 個.
                             Assert.Equal(IcDat.Count(Function(x) x.B_IM.A_YID < 5) & "個", f.lIcCnt.Text)
                             ' IcCatei holds the catalogue's current scroll column; it is read
                             ' before the drag so the test can check that the drag scrolled by
                             ' exactly one.
                             Dim first = CInt(Field(f, "IcCatei"))
                             ' The pointer is first parked on empty space, where the hit test
                             ' reads -1, so the press starts a drag and not an icon pick.
                             Hover(f, f.IcBook, New PointF(600, 300), -1)
                             Mouse(f.IcBook, "Down", 600, 300)
                             ' The same 120-pixel leftward move is repeated up to 100 times,
                             ' because the window does not act on every move; the loop stops as
                             ' soon as IcCatei changes.
                             For i = 1 To 100
                                 Mouse(f.IcBook, "Move", 480, 300)
                                 If CInt(Field(f, "IcCatei")) <> first Then Exit For
                             Next
                             Mouse(f.IcBook, "Up", 480, 300)
                             ' The drag scrolls by one column, and the scroll bar's value moves
                             ' with IcCatei.
                             Assert.Equal(first + 1, CInt(Field(f, "IcCatei")))
                             Assert.Equal(first + 1, f.sBar.Value)
                             Click(f.buIc02)
                             ' The visible catalogue starts two columns into IcSor and two rows
                             ' into each column's id list, so col is the first shown column and
                             ' ici is its top icon.
                             Dim col = DirectCast(Field(f, "ColIc"), CateBetuIcon())(IcSor(CInt(Field(f, "IcCatei")) + 2).n), ici = col.id(col.ind + 2).n
                             ' After buIc02 is pressed, that first shown column holds icons of
                             ' kind 2.
                             Assert.Equal(2, IcDat(ici).B_IM.A_YID)
                             ' Hovering the icon's cell until the hit test reads 0 makes the
                             ' window put the icon's name into lIc.
                             Hover(f, f.IcBook, IcCell(f, ici), 0)
                             Assert.Contains(IcDat(ici).B_IM.A_Name, f.lIc.Text)
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnIconDraggedOntoASlotIsWornARightClickTakesItOffAndOneForOtherSlotsIsRefusedOrMoved()
        Run(Sub()
                ' The loot must provide three icons: one for any slot of kind 1, one for the outer
                ' slots only (B_Eq 2), and one for the core only (B_Eq 0).
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.B_Eq = 1 And x.B_IM.A_YID = 1) > -1 And Catalogue(Function(x) x.B_IM.B_Eq = 2) > -1 And Catalogue(Function(x) x.B_IM.B_Eq = 0) > -1)
                ' before is the commander's stat sum with nothing added, and slots is his first
                ' set of equipment ids, which the assertions below read.
                Dim ai = rAUIDtoAi(GC.PCUID), before = Abi(ai), slots = AMst(ai).iconD(0).IcUID
                InWindow(Sub(f)
                             Dim ici = Top(f, Function(x) x.B_IM.B_Eq = 1 And x.B_IM.A_YID = 1)
                             ' Slot 2 is one of the outer slots, so a B_Eq 1 icon is worn there
                             ' without a prompt.
                             Equip(f, ici, 2)
                             Assert.Equal(IcDat(ici).A_UniID, slots(2))
                             Assert.True(Abi(ai) > before)
                             ' The slot's centre is taken in EqBook's own coordinates, because the
                             ' right click is sent to EqBook.
                             Dim p = Slot(f, 2, f.EqBook)
                             Mouse(f.EqBook, "Down", p.X, p.Y, MouseButtons.Right)
                             Mouse(f.EqBook, "Up", p.X, p.Y, MouseButtons.Right)
                             Assert.Equal("", slots(2))
                             ' Taking the icon off restores the stat sum exactly.
                             Assert.Equal(before, Abi(ai))
                             ' An icon for the outer slots is refused on the core, or moved to the first free outer slot; one for the core only is moved there.
                             Dim outer = Top(f, Function(x) x.B_IM.B_Eq = 2), core = Top(f, Function(x) x.B_IM.B_Eq = 0)
                             ' The next message box is answered with False; the first drop below
                             ' is then refused and every slot stays empty.
                             AnswerMsg(False)
                             Equip(f, outer, 0)
                             Assert.Contains("Core以外の部位にしか", Messages.Last())
                             Assert.All(slots, Sub(x) Assert.Equal("", x))
                             ' The same drop is made again and ends with the icon in slot 1, the
                             ' first free outer slot.
                             Equip(f, outer, 0)
                             Assert.Equal(IcDat(outer).A_UniID, slots(1))
                             ' A core-only icon dropped on outer slot 2 goes to slot 0 instead and
                             ' leaves slot 2 empty.
                             Equip(f, core, 2)
                             Assert.Contains("Coreにしか", Messages.Last())
                             Assert.Equal(IcDat(core).A_UniID, slots(0))
                             Assert.Equal("", slots(2))
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub SellingAnIconAsksFirstThenRaisesTheBudgetAndARightClickLeavesSavingIt()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) True) > -1)
                ' price converts the sale amount into budget units; for example, a retBaikyakuGaku
                ' of 3 raises A_Yosan by 30000.
                Dim uid = "", budget = GC.A_Yosan, price = 0L
                InWindow(Sub(f)
                             ' n is read before the sale so the count label can be checked for a
                             ' drop of exactly one.
                             Dim ici = Top(f, Function(x) True), n = IcDat.Count(Function(x) x.B_IM.A_YID < 5)
                             uid = IcDat(ici).A_UniID : price = retBaikyakuGaku(ici) * 10000
                             ' When the confirmation is answered False, the sale is cancelled and
                             ' the budget stays the same.
                             AnswerMsg(False)
                             Sell(f, ici)
                             Assert.Contains("を売却します", Messages.Last())
                             Assert.Equal(budget, GC.A_Yosan)
                             ' The second press sells the icon, adding price to the budget.
                             Sell(f, ici)
                             Assert.Equal(budget + price, GC.A_Yosan)
                             Assert.Equal(n - 1 & "個", f.lIcCnt.Text)
                             ' A right button release on the form itself, at 5,5, closes the
                             ' window; the check on the save file below shows that this exit also
                             ' saves.
                             Mouse(f, "Up", 5, 5, MouseButtons.Right)
                             Assert.False(f.Visible)
                         End Sub)
                ' The hub's info label shows the new budget, formatted by GetYosan in 万 units with
                ' the player side's money unit.
                Assert.Contains("国庫 " & GetYosan(budget + price, "万", rMoneyTani(GC.PSide, "", 0), True), Forms.f_10First.lInfo.Text)
                Assert.DoesNotContain(uid, File.ReadAllText(Path.Combine(Folder, "SaveD", "IcDat.dat")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ALevelBookUsedOnAWornIconRaisesItAndTheCommanderAndTheHubRecalculatesHisFleet()
        Run(Sub()
                ' Only icons whose C_Lv(0) is below C_Lv(1) qualify, so the level book has room to
                ' raise them.
                Dim target As Func(Of iConData, Boolean) = Function(x) x.B_IM.A_YID = 1 And x.B_IM.B_Eq = 1 And x.C_Lv(0) < x.C_Lv(1)
                NewGameWithLoot(Function() Catalogue(target) > -1 And Owned(iSAi.Lv) > -1)
                ' hosei is fleet (0,0)'s total correction; it can change with the commander's
                ' stats because he leads that fleet, as the next line checks.
                Dim book = Owned(iSAi.Lv), ai = rAUIDtoAi(GC.PCUID), hosei = ffiFD(0, 0).D_Hosei.Sum()
                Assert.Equal(GC.PCUID, ffiFD(0, 0).AUID(0))
                InWindow(Sub(f)
                             Dim ici = Top(f, target), lv = reIcitoLv(ici)
                             Equip(f, ici, 1)
                             Assert.Equal(IcDat(ici).A_UniID, AMst(ai).iconD(0).IcUID(1))
                             Dim worn = Abi(ai)
                             ' The slot's centre is translated into LosBook coordinates, because
                             ' the book is dragged from LosBook; the hit test reads 4 plus the
                             ' slot number, here 5, just as in Equip.
                             Use(f, book, Slot(f, 1, f.LosBook), 5)
                             Assert.Contains("に使用します", Messages.Last())
                             Assert.True(IcDat(book).D_SiyouZumi)
                             ' The book's drag image is gone from the slot.
                             Assert.False(f.iSIc.Visible)
                             Assert.True(reIcitoLv(ici) > lv)
                             Assert.True(Abi(ai) > worn)
                             ' The hub recalculates the fleet's correction from the commander's
                             ' raised stats.
                             Assert.True(ffiFD(0, 0).D_Hosei.Sum() > hosei)
                             ' Experience past every threshold of its growth type stops at the icon's ceiling.
                             IcDat(ici).D_InExp = IcDat(ici).B_GT.p.Last() + 1
                             ' For example, with a C_Lv(1) of 10, reIcitoLv reports 11.
                             Assert.Equal(IcDat(ici).C_Lv(1) + 1, reIcitoLv(ici))
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub WhatIsWornAndSoldIsStillThereAfterLeavingWith決定AndARestart()
        Run(Sub()
                ' One of the icons is worn and the other is sold, so both kinds of change can be
                ' checked after the restart.
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.B_Eq = 1) > -1 And Catalogue(Function(x) x.B_IM.B_Eq = 2) > -1)
                Dim worn = "", sold = ""
                InWindow(Sub(f)
                             ' Unique ids are kept rather than indices, and indices are looked up
                             ' again with rIcUIDtoIci, so the checks after the restart go by id.
                             worn = IcDat(Top(f, Function(x) x.B_IM.B_Eq = 1)).A_UniID
                             sold = IcDat(Top(f, Function(x) x.B_IM.B_Eq = 2)).A_UniID
                             Equip(f, rIcUIDtoIci(worn), 3)
                             Sell(f, rIcUIDtoIci(sold))
                         End Sub)
                ' The budget is read after InWindow has left with 決定, so it already includes the
                ' sale.
                Dim budget = GC.A_Yosan
                Forms.f_10First.Close()
                ' The game is continued from what was saved, so every assertion after this reads
                ' reloaded data.
                ContinueGame()
                ' After reloading, the sold icon has no index at all.
                Assert.Equal(-1, rIcUIDtoIci(sold))
                Assert.Equal(worn, AMst(rAUIDtoAi(GC.PCUID)).iconD(0).IcUID(3))
                Assert.Equal(budget, GC.A_Yosan)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnAttributeBookUsedOnTheCommanderChangesHisAttributeAlsoAfterARestart()
        Run(Sub()
                ' book is a function, so each call searches again for an unused book whose
                ' attribute differs from the commander's.
                Dim book As Func(Of Integer) = Function() Array.FindIndex(IcDat, Function(x) x.B_IM.A_YID = 5 AndAlso CInt(x.B_IM.A_SyuID) = iSAi.Eq AndAlso Not x.D_SiyouZumi AndAlso x.C_Atb <> AMst(rAUIDtoAi(GC.PCUID)).C_Atb)
                NewGameWithLoot(Function() book() > -1)
                ' The attribute is read before the book is used, because afterwards book() no
                ' longer finds this book.
                Dim atb = IcDat(book()).C_Atb
                InWindow(Sub(f)
                             Assert.Equal(GC.PCUID, Field(f, "SelAUI"))
                             ' The drop point is the centre of the commander strip TBook, shifted
                             ' into LosBook coordinates, where the hit test reads 3.
                             Use(f, book(), New PointF(f.TBook.Left - f.LosBook.Left + f.TBook.Width \ 2, f.TBook.Top - f.LosBook.Top + f.TBook.Height \ 2), 3)
                             Assert.Contains("属性を", Messages.Last())
                             Assert.Equal(atb, AMst(rAUIDtoAi(GC.PCUID)).C_Atb)
                             Assert.False(f.iSIc.Visible)
                         End Sub)
                Forms.f_10First.Close()
                ContinueGame()
                Assert.Equal(atb, AMst(rAUIDtoAi(GC.PCUID)).C_Atb)
            End Sub)
    End Sub

    <Fact>
    Public Sub LootedIconsOfOneKindEachCountWithTheirOwnLevel()
        Run(Sub()
                ' At least one kind below 3 must include icons at more than one level, so the
                ' check below compares different levels.
                NewGameWithLoot(Function() IcDat.Where(Function(x) x.B_IM.A_YID < 3).GroupBy(Function(x) x.B_IM.A_YID & "-" & x.B_IM.A_SyuID).Any(Function(g) g.Select(Function(x) reIcitoLv_IcD(x)).Distinct().Count() > 1))
                InWindow(Sub(f)
                             Equip(f, Top(f, Function(x) x.B_IM.B_Eq = 1), 1)
                             ' For each icon, the stat sum at index 1 equals the sum at index 0
                             ' times its level; for example, a base of 12 at level 3 gives 36.
                             Assert.All(IcDat.Where(Function(x) x.B_IM.A_YID < 3), Sub(x) Assert.Equal(Stats(x, 0) * reIcitoLv_IcD(x), Stats(x, 1)))
                         End Sub)
            End Sub)
    End Sub

    ''' <summary>A new game, then the loot cards the window's supply items deal, of the catalogue's kinds and of consumables in turn, until pHave holds.</summary>
    Private Shared Sub NewGameWithLoot(pHave As Func(Of Boolean))
        ' There are at most 12 rounds, with the reward mask alternating by round: 11100 in odd
        ' rounds and 00001 in even ones.
        NewGame()
        For i = 1 To 12
            ' f_49EnFlg is set to 0 before every round's Set49_GetnoAtai call.
            f_49EnFlg = 0
            Set49_GetnoAtai(30, 30, 1, "000", If(i Mod 2 = 1, "11100", "00001"))
            f_49Show()
            ' The loop stops as soon as the loot satisfies pHave, so later rounds do not deal more
            ' cards.
            If pHave() Then Return
        Next
        ' The loop ran out of rounds, so this assertion fails with the message below.
        Assert.True(pHave(), "the loot did not give the icons needed")
    End Sub

    ''' <summary>The first catalogue icon the player owns that pWhich accepts, or -1.</summary>
    Private Shared Function Catalogue(pWhich As Func(Of iConData, Boolean)) As Integer
        ' An icon counts as owned and in the catalogue when its A_YID is below 5, its A_UniID is
        ' not empty and it is not sold.
        Return Array.FindIndex(IcDat, Function(x) x.B_IM.A_YID < 5 AndAlso x.A_UniID <> "" AndAlso Not x.D_Baikyaku AndAlso pWhich(x))
    End Function

    ''' <summary>The first catalogue icon that pWhich accepts among those in the top two rows of their columns (all columns scroll there).</summary>
    Private Shared Function Top(f As f_19TMado, pWhich As Func(Of iConData, Boolean)) As Integer
        For Each c In DirectCast(Field(f, "ColIc"), CateBetuIcon())
            ' The visible rows are ind+2 and ind+3, capped at the column's last index, so a column
            ' with only one visible icon is checked for one row.
            For r = c.ind + 2 To Math.Min(c.ind + 3, UBound(c.id))
                ' Sold icons are skipped, because they may still sit in the column lists.
                If Not IcDat(c.id(r).n).D_Baikyaku AndAlso pWhich(IcDat(c.id(r).n)) Then Return c.id(r).n
            Next
        Next
        Throw New Exception("no such icon in the catalogue's top rows")
    End Function

    ''' <summary>The first consumable of kind pKind the player owns, or -1.</summary>
    Private Shared Function Owned(pKind As iSAi) As Integer
        Return Array.FindIndex(IcDat, Function(x) x.B_IM.A_YID = 5 AndAlso CInt(x.B_IM.A_SyuID) = pKind AndAlso Not x.D_SiyouZumi)
    End Function

    ''' <summary>
    ''' Gives the sum of an icon's six stat values at index i.
    ''' </summary>
    Private Shared Function Stats(x As iConData, i As Integer) As Integer
        Return x.B_IM.C_pCom(i) + x.B_IM.C_pMan(i) + x.B_IM.C_pInt(i) + x.B_IM.C_pMob(i) + x.B_IM.C_pAtt(i) + x.B_IM.C_pDef(i)
    End Function

    ''' <summary>
    ''' Gives the sum of the commander's six stats at index 2, which is the value that equipment
    ''' changes in the tests above.
    ''' </summary>
    Private Shared Function Abi(pAi As Integer) As Integer
        Return AMst(pAi).B_Com(2) + AMst(pAi).B_Man(2) + AMst(pAi).B_Int(2) + AMst(pAi).B_Mob(2) + AMst(pAi).B_Att(2) + AMst(pAi).B_Def(2)
    End Function

    ''' <summary>Opens the window from the hub, runs pAct on it once its help box is answered, and leaves it with 決定.</summary>
    Private Shared Sub InWindow(pAct As Action(Of f_19TMado))
        ' act is declared before it is assigned, so the lambda can register itself again.
        Dim act As Action(Of f_19TMado) = Nothing, done = False, err As Exception = Nothing
        act = Sub(f)
                  ' While the window is disabled, act registers itself to run again once the
                  ' window is enabled, and returns.
                  If Not f.Enabled Then OnForm(act, Function(x) x.Enabled) : Return
                  Try
                      pAct(f)
                  Catch ex As Exception
                      err = ex
                  End Try
                  done = True
                  ' 決定 is pressed only if the window is still open, because a test may have closed
                  ' it with a right click.
                  If f.Visible Then f.buOk.PerformClick()
              End Sub
        OnForm(act, Function(f) f.Enabled)
        Click(Forms.f_10First.buTeitoku)
        ' The stored exception is wrapped, so the test fails with pAct's message and its inner
        ' exception.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Assert.True(done, "the commander window did not open")
    End Sub

    ''' <summary>Moves the pointer over pCtrl to p until the window's hit test reads pState (the window skips a move made on a round ten milliseconds, so each is made twice).</summary>
    Private Shared Sub Hover(f As f_19TMado, pCtrl As Control, p As PointF, pState As Integer)
        For i = 1 To 100
            ' Each attempt moves the pointer twice, 2 ms apart, so at least one move avoids the
            ' skipped round.
            Mouse(pCtrl, "Move", CInt(p.X), CInt(p.Y))
            Threading.Thread.Sleep(2)
            Mouse(pCtrl, "Move", CInt(p.X), CInt(p.Y))
            If CInt(Field(f, "clNML")) = pState Then Return
        Next
        ' After 100 attempts, this assertion fails and shows the state the hit test last read.
        Assert.Equal(pState, CInt(Field(f, "clNML")))
    End Sub

    ''' <summary>The centre of icon pIci in the catalogue (in one of its two top rows), scrolled with its bar until the icon's column shows.</summary>
    Private Shared Function IcCell(f As f_19TMado, pIci As Integer) As PointF
        Dim en = Field(f, "I_En"), col = DirectCast(Field(f, "ColIc"), CateBetuIcon())
        For c = 0 To UBound(IcSor)
            ' r is the icon's row among the shown rows; only 0 and 1 are accepted, and other
            ' columns are passed over.
            Dim r = Array.FindIndex(col(IcSor(c).n).id, Function(k) k.n = pIci) - col(IcSor(c).n).ind - 2
            If r < 0 Or r > 1 Then Continue For
            ' x is the icon's visible column, and six columns, 0 to 5, are shown; for example, an
            ' icon in IcSor column 10 at IcCatei 0 gives x 8, so the bar is set to 8 and x becomes
            ' 0.
            Dim x = c - CInt(Field(f, "IcCatei")) - 2
            If x < 0 Or x > 5 Then f.sBar.Value = Math.Min(c - 2, f.sBar.Maximum) : x = c - CInt(Field(f, "IcCatei")) - 2
            ' The cell centre is the top-left point plus whole cell sizes plus the offset to the
            ' centre.
            Return New PointF(en.LT.x + en.WH.x * x + en.Ce.x, en.LT.y + en.WH.y * r + en.Ce.y)
        Next
        Throw New Exception("icon " & pIci & " is not in the catalogue's top rows")
    End Function

    ''' <summary>The centre of equipment slot pSlot in the coordinates of pCtrl.</summary>
    Private Shared Function Slot(f As f_19TMado, pSlot As Integer, pCtrl As Control) As PointF
        ' EqPos holds slot centres in EqBook's coordinates.
        Dim p = Field(f, "EqPos")(0, pSlot)
        ' The point is shifted by the two controls' offset; for example, with EqBook.Left at 400
        ' and IcBook.Left at 10, x grows by 390.
        Return New PointF(p.x + f.EqBook.Left - pCtrl.Left, p.y + f.EqBook.Top - pCtrl.Top)
    End Function

    ''' <summary>Drags icon pIci from the catalogue onto equipment slot pSlot.</summary>
    Private Shared Sub Equip(f As f_19TMado, pIci As Integer, pSlot As Integer)
        Dim p = IcCell(f, pIci)
        ' The press must land while the hit test reads 0, which means the pointer is over the
        ' icon.
        Hover(f, f.IcBook, p, 0)
        Mouse(f.IcBook, "Down", CInt(p.X), CInt(p.Y))
        p = Slot(f, pSlot, f.IcBook)
        ' The release is held back until the hit test reads 4 plus the slot number, so the drop
        ' lands on that slot.
        Hover(f, f.IcBook, p, 4 + pSlot)
        Mouse(f.IcBook, "Up", CInt(p.X), CInt(p.Y))
    End Sub

    ''' <summary>Presses and releases on the sale box of catalogue icon pIci, after the pointer came from elsewhere.</summary>
    Private Shared Sub Sell(f As f_19TMado, pIci As Integer)
        Dim p = IcCell(f, pIci), box = Field(f, "ChkBPG")
        ' The pointer first rests on empty space, so that it then enters the sale box from
        ' elsewhere.
        Hover(f, f.IcBook, New PointF(600, 300), -1)
        ' The box's offset is added to the cell's centre; its centre is used as the press point.
        p = New PointF(p.X + box.LT.x + box.WH.x / 2, p.Y + box.LT.y + box.WH.y / 2)
        Hover(f, f.IcBook, p, 2)
        Mouse(f.IcBook, "Down", CInt(p.X), CInt(p.Y))
        Mouse(f.IcBook, "Up", CInt(p.X), CInt(p.Y))
    End Sub

    ''' <summary>Drags consumable pIci from the owned row (scrolled with its bar to it) onto pTo in LosBook's coordinates, where the hit test reads pState.</summary>
    Private Shared Sub Use(f As f_19TMado, pIci As Integer, pTo As PointF, pState As Integer)
        ' k is the consumable's place in LosSor, and cols is the number of consumables per row.
        Dim k = Array.FindIndex(LosSor, Function(x) x.n = pIci), en = Field(f, "L_En"), cols = CInt(Field(f, "L_Dn").WH.x)
        ' For example, with 8 per row and k 19, the bar is set to 1 and the book is picked from
        ' column 3.
        f.vLBar.Value = k \ cols - 1
        Dim p As New PointF(en.LT.x + en.WH.x * (k Mod cols) + en.Ce.x, en.LT.y + en.Ce.y)
        Hover(f, f.LosBook, p, 0)
        Mouse(f.LosBook, "Down", CInt(p.X), CInt(p.Y))
        Hover(f, f.LosBook, pTo, pState)
        Mouse(f.LosBook, "Up", CInt(pTo.X), CInt(pTo.Y))
    End Sub
End Class
