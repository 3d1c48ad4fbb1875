Imports System.IO

''' <summary>The commander and equipment window f_19TMado, opened from the hub (issue 7).</summary>
Public Class CommanderWindowTests
    <Fact>
    Public Sub ChoosingACommanderFromTheStripKeepsHimForTheNextOpening()
        Run(Sub()
                NewGame()
                Dim chosen = ""
                InWindow(Sub(f)
                             chosen = AMst(DispT(2).n).A_UniID
                             ' The strip dragged up by one row brings the next commander to its top row.
                             Mouse(f.TBook, "Down", 45, 100)
                             Mouse(f.TBook, "Move", 45, -25)
                             Mouse(f.TBook, "Up", 45, -25)
                             Assert.Equal(1, f.cmbT.SelectedIndex)
                             Assert.Equal(chosen, Field(f, "SelAUI"))
                         End Sub)
                Assert.NotEqual(GC.PCUID, chosen)
                InWindow(Sub(f) Assert.Equal(chosen, Field(f, "SelAUI")))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheCatalogueScrollsByDragAndJumpsToACategoryAndNamesTheIconUnderThePointer()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.A_YID = 2) > -1)
                InWindow(Sub(f)
                             Assert.Equal(IcDat.Count(Function(x) x.B_IM.A_YID < 5) & "個", f.lIcCnt.Text)
                             Dim first = CInt(Field(f, "IcCatei"))
                             Hover(f, f.IcBook, New PointF(600, 300), -1)
                             Mouse(f.IcBook, "Down", 600, 300)
                             For i = 1 To 100
                                 Mouse(f.IcBook, "Move", 480, 300)
                                 If CInt(Field(f, "IcCatei")) <> first Then Exit For
                             Next
                             Mouse(f.IcBook, "Up", 480, 300)
                             Assert.Equal(first + 1, CInt(Field(f, "IcCatei")))
                             Assert.Equal(first + 1, f.sBar.Value)
                             Click(f.buIc02)
                             Dim ici = Column(f, 0)
                             Assert.Equal(2, IcDat(ici).B_IM.A_YID)
                             Hover(f, f.IcBook, IcCell(f, ici), 0)
                             Assert.Contains(IcDat(ici).B_IM.A_Name, f.lIc.Text)
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnIconDraggedOntoASlotIsWornAndARightClickTakesItOff()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.B_Eq = 1 And x.B_IM.A_YID = 1) > -1)
                Dim ici = Catalogue(Function(x) x.B_IM.B_Eq = 1 And x.B_IM.A_YID = 1), ai = rAUIDtoAi(GC.PCUID)
                Dim before = Abi(ai)
                InWindow(Sub(f)
                             Equip(f, ici, 2)
                             Assert.Equal(IcDat(ici).A_UniID, AMst(ai).iconD(0).IcUID(2))
                             Assert.True(Abi(ai) > before)
                             Dim p = Slot(f, 2, f.EqBook)
                             Mouse(f.EqBook, "Down", p.X, p.Y, MouseButtons.Right)
                             Mouse(f.EqBook, "Up", p.X, p.Y, MouseButtons.Right)
                             Assert.Equal("", AMst(ai).iconD(0).IcUID(2))
                             Assert.Equal(before, Abi(ai))
                             Assert.True(f.Visible)
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub SellingAnIconAsksFirstThenRaisesTheBudgetAndARightClickLeavesSavingIt()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.A_YID < 5) > -1)
                Dim ici = Catalogue(Function(x) x.B_IM.A_YID < 5), uid = IcDat(ici).A_UniID
                Dim budget = GC.A_Yosan, price = retBaikyakuGaku(ici) * 10000
                InWindow(Sub(f)
                             Dim n = IcDat.Count(Function(x) x.B_IM.A_YID < 5)
                             AnswerMsg(False)
                             Sell(f, ici)
                             Assert.Contains("を売却します", Messages.Last())
                             Assert.Equal(budget, GC.A_Yosan)
                             Sell(f, ici)
                             Assert.Equal(budget + price, GC.A_Yosan)
                             Assert.Equal(n - 1 & "個", f.lIcCnt.Text)
                             Mouse(f, "Up", 5, 5, MouseButtons.Right)
                             Assert.False(f.Visible)
                         End Sub)
                Assert.Contains("国庫 " & GetYosan(budget + price, "万", rMoneyTani(GC.PSide, "", 0), True), Forms.f_10First.lInfo.Text)
                Assert.DoesNotContain(uid, File.ReadAllText(Path.Combine(Folder, "SaveD", "IcDat.dat")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ALevelBookUsedOnAWornIconRaisesItAndTheCommanderAndTheHubRecalculatesHisFleet()
        Run(Sub()
                Dim target As Func(Of iConData, Boolean) = Function(x) x.B_IM.A_YID = 1 And x.B_IM.B_Eq = 1 And x.C_Lv(0) < x.C_Lv(1)
                NewGameWithLoot(Function() Catalogue(target) > -1 And Owned(iSAi.Lv) > -1)
                Dim ici = Catalogue(target), book = Owned(iSAi.Lv)
                Dim ai = rAUIDtoAi(GC.PCUID), hosei = ffiFD(0, 0).D_Hosei.Sum(), lv = reIcitoLv(ici)
                Assert.Equal(GC.PCUID, ffiFD(0, 0).AUID(0))
                InWindow(Sub(f)
                             Equip(f, ici, 1)
                             Dim worn = Abi(ai)
                             Use(f, book, Slot(f, 1, f.LosBook), 5)
                             Assert.Contains("に使用します", Messages.Last())
                             Assert.True(IcDat(book).D_SiyouZumi)
                             Assert.True(reIcitoLv(ici) > lv)
                             Assert.True(Abi(ai) > worn)
                             Assert.True(ffiFD(0, 0).D_Hosei.Sum() > hosei)
                         End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub WhatIsWornAndSoldIsStillThereAfterLeavingWith決定AndARestart()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.B_Eq = 1) > -1 And Catalogue(Function(x) x.B_IM.B_Eq = 2) > -1)
                Dim worn = IcDat(Catalogue(Function(x) x.B_IM.B_Eq = 1)).A_UniID, sold = IcDat(Catalogue(Function(x) x.B_IM.B_Eq = 2)).A_UniID
                InWindow(Sub(f)
                             Equip(f, rIcUIDtoIci(worn), 3)
                             Sell(f, rIcUIDtoIci(sold))
                         End Sub)
                Dim budget = GC.A_Yosan
                Forms.f_10First.Close()
                StartTitle(True)
                Click(Forms.f_00Title.bu1)
                Pump(Function() Forms.f_10First.Visible)
                Assert.Equal(-1, rIcUIDtoIci(sold))
                Assert.Equal(worn, AMst(rAUIDtoAi(GC.PCUID)).iconD(0).IcUID(3))
                Assert.Equal(budget, GC.A_Yosan)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnIconMeantForOtherSlotsIsRefusedThereOrMovedWhereItFits()
        Run(Sub()
                NewGameWithLoot(Function() Catalogue(Function(x) x.B_IM.B_Eq = 2) > -1 And Catalogue(Function(x) x.B_IM.B_Eq = 0 And x.B_IM.A_YID < 5) > -1)
                Dim outer = Catalogue(Function(x) x.B_IM.B_Eq = 2), core = Catalogue(Function(x) x.B_IM.B_Eq = 0 And x.B_IM.A_YID < 5)
                Dim slots = AMst(rAUIDtoAi(GC.PCUID)).iconD(0).IcUID
                InWindow(Sub(f)
                             AnswerMsg(False)
                             Equip(f, outer, 0)
                             Assert.Contains("Core以外の部位にしか", Messages.Last())
                             Assert.All(slots, Sub(x) Assert.Equal("", x))
                             Equip(f, outer, 0)
                             Assert.Equal(IcDat(outer).A_UniID, slots(1))
                             Equip(f, core, 2)
                             Assert.Contains("Coreにしか", Messages.Last())
                             Assert.Equal(IcDat(core).A_UniID, slots(0))
                             Assert.Equal("", slots(2))
                         End Sub)
            End Sub)
    End Sub

    ''' <summary>A new game, then the loot cards the window's supply items deal: once of the catalogue's kinds, then of consumables until pHave holds.</summary>
    Private Shared Sub NewGameWithLoot(pHave As Func(Of Boolean))
        NewGame()
        For i = 1 To 8
            f_49EnFlg = 0
            Set49_GetnoAtai(30, 30, 1, "000", If(i = 1, "11100", "00001"))
            f_49Show()
            If pHave() Then Return
        Next
        Assert.True(pHave(), "the loot did not give the icons needed")
    End Sub

    ''' <summary>The first icon the player owns that pWhich accepts and that is the only one of its kind (so at the top of its catalogue column), or -1.</summary>
    Private Shared Function Catalogue(pWhich As Func(Of iConData, Boolean)) As Integer
        Return Array.FindIndex(IcDat, Function(x) x.A_UniID <> "" AndAlso Not x.D_Baikyaku AndAlso pWhich(x) AndAlso
                                          IcDat.Count(Function(y) y.B_IM.A_YID = x.B_IM.A_YID And y.B_IM.A_SyuID = x.B_IM.A_SyuID) = 1)
    End Function

    ''' <summary>The first consumable of kind pKind the player owns, or -1.</summary>
    Private Shared Function Owned(pKind As iSAi) As Integer
        Return Array.FindIndex(IcDat, Function(x) x.B_IM.A_YID = 5 AndAlso CInt(x.B_IM.A_SyuID) = pKind AndAlso Not x.D_SiyouZumi)
    End Function

    Private Shared Function Abi(pAi As Integer) As Integer
        With AMst(pAi)
            Return .B_Com(2) + .B_Man(2) + .B_Int(2) + .B_Mob(2) + .B_Att(2) + .B_Def(2)
        End With
    End Function

    ''' <summary>Opens the window from the hub, runs pAct on it once its help box is answered, and leaves it with 決定.</summary>
    Private Shared Sub InWindow(pAct As Action(Of f_19TMado))
        Dim act As Action(Of f_19TMado) = Nothing, done = False, err As Exception = Nothing
        act = Sub(f)
                  If Not f.Enabled Then OnForm(act, Function(x) x.Enabled) : Return
                  Try
                      pAct(f)
                  Catch ex As Exception
                      err = ex
                  End Try
                  done = True
                  If f.Visible Then f.buOk.PerformClick()
              End Sub
        OnForm(act, Function(f) f.Enabled)
        Click(Forms.f_10First.buTeitoku)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Assert.True(done, "the commander window did not open")
    End Sub

    ''' <summary>Moves the pointer over pCtrl to p until the window's hit test reads pState (it skips a move now and then).</summary>
    Private Shared Sub Hover(f As f_19TMado, pCtrl As Control, p As PointF, pState As Integer)
        For i = 1 To 100
            Mouse(pCtrl, "Move", CInt(p.X), CInt(p.Y))
            If CInt(Field(f, "clNML")) = pState Then Return
            Threading.Thread.Sleep(1)
        Next
        Assert.Equal(pState, CInt(Field(f, "clNML")))
    End Sub

    ''' <summary>The icon at the top of the catalogue's column pX, counted from the left edge.</summary>
    Private Shared Function Column(f As f_19TMado, pX As Integer) As Integer
        Dim c = Field(f, "ColIc")(IcSor(CInt(Field(f, "IcCatei")) + 2 + pX).n)
        Return c.id(c.ind + 2).n
    End Function

    ''' <summary>The centre of icon pIci in the catalogue (in one of its two top rows), scrolled with its bar until the icon's column shows.</summary>
    Private Shared Function IcCell(f As f_19TMado, pIci As Integer) As PointF
        Dim en = Field(f, "I_En"), col = DirectCast(Field(f, "ColIc"), CateBetuIcon())
        For c = 0 To UBound(IcSor)
            Dim r = Array.FindIndex(col(IcSor(c).n).id, Function(k) k.n = pIci) - col(IcSor(c).n).ind - 2
            If r < 0 Or r > 1 Then Continue For
            Dim x = c - CInt(Field(f, "IcCatei")) - 2
            If x < 0 Or x > 5 Then f.sBar.Value = Math.Min(c - 2, f.sBar.Maximum) : x = c - CInt(Field(f, "IcCatei")) - 2
            Return New PointF(en.LT.x + en.WH.x * x + en.Ce.x, en.LT.y + en.WH.y * r + en.Ce.y)
        Next
        Throw New Exception("icon " & pIci & " is not in the catalogue's top rows")
    End Function

    ''' <summary>The centre of equipment slot pSlot in the coordinates of pCtrl.</summary>
    Private Shared Function Slot(f As f_19TMado, pSlot As Integer, pCtrl As Control) As PointF
        Dim p = Field(f, "EqPos")(0, pSlot)
        Return New PointF(p.x + f.EqBook.Left - pCtrl.Left, p.y + f.EqBook.Top - pCtrl.Top)
    End Function

    ''' <summary>Drags icon pIci from the catalogue onto equipment slot pSlot.</summary>
    Private Shared Sub Equip(f As f_19TMado, pIci As Integer, pSlot As Integer)
        Dim p = IcCell(f, pIci)
        Hover(f, f.IcBook, p, 0)
        Mouse(f.IcBook, "Down", CInt(p.X), CInt(p.Y))
        p = Slot(f, pSlot, f.IcBook)
        Hover(f, f.IcBook, p, 4 + pSlot)
        Mouse(f.IcBook, "Up", CInt(p.X), CInt(p.Y))
    End Sub

    ''' <summary>Presses and releases on the sale box of catalogue icon pIci, after the pointer came from elsewhere.</summary>
    Private Shared Sub Sell(f As f_19TMado, pIci As Integer)
        Dim p = IcCell(f, pIci), box = Field(f, "ChkBPG")
        Hover(f, f.IcBook, New PointF(600, 300), -1)
        p = New PointF(p.X + box.LT.x + box.WH.x / 2, p.Y + box.LT.y + box.WH.y / 2)
        Hover(f, f.IcBook, p, 2)
        Mouse(f.IcBook, "Down", CInt(p.X), CInt(p.Y))
        Mouse(f.IcBook, "Up", CInt(p.X), CInt(p.Y))
    End Sub

    ''' <summary>Drags consumable pIci from the owned row (scrolled with its bar to it) onto pTo in LosBook's coordinates, where the hit test reads pState.</summary>
    Private Shared Sub Use(f As f_19TMado, pIci As Integer, pTo As PointF, pState As Integer)
        Dim k = Array.FindIndex(LosSor, Function(x) x.n = pIci), en = Field(f, "L_En"), cols = CInt(Field(f, "L_Dn").WH.x)
        f.vLBar.Value = k \ cols - 1
        Dim p As New PointF(en.LT.x + en.WH.x * (k Mod cols) + en.Ce.x, en.LT.y + en.Ce.y)
        Hover(f, f.LosBook, p, 0)
        Mouse(f.LosBook, "Down", CInt(p.X), CInt(p.Y))
        Hover(f, f.LosBook, pTo, pState)
        Mouse(f.LosBook, "Up", CInt(pTo.X), CInt(pTo.Y))
    End Sub
End Class
