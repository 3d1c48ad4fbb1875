Imports System.IO

''' <summary>The title's game start and the small screens: commander list, login bonus, records board, story, music, reset, web link.</summary>
Public Class DialogTests

    ''' <summary>The next fMsg box whose text starts with pStart runs pAct, then is answered with OK.</summary>
    Private Shared Sub AtMessage(pStart As String, pAct As Action)
        ' Only a box whose message starts with pStart is handled; pAct runs while that box is up,
        ' and its message joins Messages before OK answers it.
        OnForm(Of fMsg)(Sub(f)
                            pAct()
                            Messages.Add(fMsgP.msgStr)
                            f.buOk.PerformClick()
                        End Sub, Function(f) fMsgP.msgStr.StartsWith(pStart))
    End Sub

    Private Shared Function CoD() As String()
        Return File.ReadAllLines(Path.Combine(Folder, "SaveD", "CoD.dat"), Sjis)
    End Function

    <Fact>
    Public Sub ANewGameTakesTheCommanderPickedFromTheCardsAndTheListWaitsForAPick()
        Run(Sub()
                StartTitle()
                Dim stayed As Boolean
                ' The handler closes the list without a pick. With non-short-circuit And, it
                ' records that the list stays visible and undisposed and that GC.PCUID is still
                ' empty. It waits until pr_TmFlg reads False and iTBook is taller than one pixel.
                OnForm(Of f_0TList)(Sub(f)
                                        f.Close()
                                        stayed = f.Visible And Not f.IsDisposed And GC.PCUID = ""
                                    End Sub, Function(f) f.Visible AndAlso Not CBool(Field(f, "pr_TmFlg")) AndAlso f.iTBook.Height > 1)
                PickCard(1, 0)
                Click(Forms.f_00Title.bu0)
                Pump(Function() Forms.f_10First.Visible)
                Assert.True(stayed)
                Assert.Contains(retName_AUID(GC.PCUID, 0, "") & "でよろしいですか？", Messages)
                Assert.NotEqual("A0003", GC.PCUID)
                Assert.Equal(GC.PCUID, CoD()(0).Split(","c)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLoginBonusAddsTheSidesWholeEconomyAndDealsItsCards()
        Run(Sub()
                StartTitle()
                Dim before, after As Long
                ' The budget is read at the name question and again at the bonus notice, so the
                ' difference is the bonus alone.
                AtMessage("卿の名は？", Sub() before = GC.A_Yosan)
                AtMessage("ログインボーナス！", Sub() after = GC.A_Yosan)
                PickCard(0, 0)
                Click(Forms.f_00Title.bu0)
                Pump(Function() Forms.f_10First.Visible)
                ' Each planet of the side adds Eco1 times appR, or times 100 − appR on side 1. For
                ' example, appR 30 and Eco1 5 on side 1 add 70 × 5 = 350.
                Dim eco = PlaMst.Where(Function(p) p.D_Side = GC.PSide).Sum(Function(p) CLng(If(p.D_Side = 1, 100 - p.appR, p.appR)) * p.Eco1)
                ' The gain divided by 10000 and rounded must equal eco × 100, so the bonus is
                ' about eco × 1,000,000; eco 350 expects a gain near 350,000,000.
                Assert.Equal(eco * 100, Math.Round((after - before) / 10000))
                Assert.Contains("3Daysボーナス！！", Messages)
                Assert.NotEmpty(IcDat.Where(Function(i) i.A_UniID <> ""))
                Assert.Equal(1, GC.LBCnt)
                Assert.Equal(Today, GC.LBInTime.Date)
            End Sub)
    End Sub
    <Fact>
    Public Sub TheCommanderListShowsTheSidesCommandersAndClosesOnAPick()
        Run(Sub()
                NewGame()
                Dim title = "", cards = 0
                OnForm(Of f_0TList)(Sub(f)
                                        title = f.Text
                                        ' SArr is private and read through Field; its length is
                                        ' the number of cards the list shows.
                                        cards = CType(Field(f, "SArr"), Array).Length
                                    End Sub)
                PickCard(2, 1)
                Click(Forms.f_10First.buTList)
                Assert.Equal("提督リスト", title)
                ' Every AMst entry with A_Side 0 and B_CanDo 1 must be shown, and after the pick
                ' no commander list may stay open.
                Assert.Equal(AMst.Count(Function(a) a.A_Side = 0 And a.B_CanDo = 1), cards)
                Assert.False(Application.OpenForms.OfType(Of f_0TList).Any())
            End Sub)
    End Sub
    <Fact>
    Public Sub TheRecordsBoardReopensOnTheTabLastChosenAndABattleButtonTellsThatBattlesStory()
        Run(Sub()
                NewGame()
                GC.StageFlg = 2 ' two battles won: their buttons show
                Dim story = "", storyTitle = "", reopened = -1, shown = False
                ' This handler is set before the board's, since the story is opened from inside
                ' the board's handler by bust2_1. It reads the title and text, then clicks lStory.
                OnForm(Of f_15BStory)(Sub(f)
                                          storyTitle = f.Text
                                          story = f.lStory.Text
                                          Click(f.lStory)
                                      End Sub)
                OnForm(Of f_18Board)(Sub(f)
                                         Dim r = f.tabBoard.GetTabRect(1)
                                         ' Tab 1 is chosen by a mouse press 5 px inside its header
                                         ' rather than by setting SelectedIndex, so the board's
                                         ' own mouse handling sees the choice that the reopen
                                         ' check tests.
                                         Mouse(f.tabBoard, "Down", r.X + 5, r.Y + 5)
                                         Mouse(f.tabBoard, "Up", r.X + 5, r.Y + 5)
                                         shown = f.bust2_1.Visible And Not f.bust2_2.Visible
                                         Click(f.bust2_1)
                                         Click(f.buClose)
                                     End Sub)
                Click(Forms.f_10First.buBoard)
                Assert.True(shown)
                Assert.Equal(BMst(1).A_Name, storyTitle)
                Assert.Contains("ティルス星域", story)
                ' A second opening reads which tab the board starts on.
                OnForm(Of f_18Board)(Sub(f)
                                         reopened = f.tabBoard.SelectedIndex
                                         Click(f.buClose)
                                     End Sub)
                Click(Forms.f_10First.buBoard)
                Assert.Equal(1, reopened)
            End Sub)
    End Sub
    ''' <summary>The next music list picks its entry pRow with the pointer and closes; its title goes to pTitle.</summary>
    Private Shared Sub PickTune(pRow As Integer, pTitle As Action(Of String))
        OnForm(Of f_50music)(Sub(f)
                                 pTitle(f.Text)
                                 Dim r = f.lstMu.GetItemRectangle(pRow)
                                 Mouse(f.lstMu, "Down", r.X + 5, r.Y + 2)
                                 Mouse(f.lstMu, "Up", r.X + 5, r.Y + 2)
                                 Click(f.buClose)
                             End Sub)
    End Sub

    <Fact>
    Public Sub AStrategyTuneAndABattleTuneAreChosenFromTheirLists()
        Run(Sub()
                NewGame()
                Dim title = ""
                PickTune(1, Sub(t) title = t)
                Click(Forms.f_10First.buMusic)
                Assert.Equal("戦略ＢＧＭ選曲", title)
                ' Row 1 of the strategy list is muMst(1); it goes to muSel(0) and to muNow.
                Assert.Equal(muMst(1).muUID, GC.muSel(0))
                Assert.Equal(GC.muSel(0), GC.muNow)

                Click(Forms.f_10First.buSyutugeki)
                Pump(Function() Forms.f_20Battle.Visible)
                ' The battle lists only battle tunes: its second row is the second of them.
                PickTune(1, Sub(t) title = t)
                Click(Forms.f_20Battle.buMusic)
                Assert.Equal("戦術ＢＧＭ選曲", title)
                Assert.Equal(muMst.Where(Function(m) m.muCate >= 1).ElementAt(1).muUID, GC.muSel(1))
                Assert.Equal(GC.muSel(1), GC.muNow)
                ' The battle pick fills muSel(1) and leaves muSel(0) as it was.
                Assert.Equal(muMst(1).muUID, GC.muSel(0))
            End Sub)
    End Sub
    <Fact>
    Public Sub TheResetRestoresTheItemsItsDialogTicksAndSavesThem()
        ' The dialog's boxes are fixed: budget, ship types and battlefield ticked, the rest not.
        Run(Sub()
                NewGame()
                Dim master As GConfig
                ' master is filled apart from GC by Initialize and then ReadCo with 0; it holds
                ' the values a reset should bring back.
                master.Initialize()
                ReadCo(master, 0)
                ' The budget and the icons must already differ from a fresh start; otherwise the
                ' checks after the reset would pass without any reset.
                Assert.NotEqual(master.A_Yosan, GC.A_Yosan)
                Dim icons = IcDat.Count(Function(i) i.A_UniID <> "")
                Assert.NotEqual(0, icons)
                ' What the player has gained besides: a battle won and ships built.
                GC.StageFlg = 1
                ' ships is a 2 × 6 copy from ReadShipMst1 and serves as the stock reference while
                ' 10 is added to the live SMst1.
                Dim ships(1, 5) As ShipMst1
                ReadShipMst1(ships)
                SMst1(0, 0).C_Hoyuu(0) += 10
                OnForm(Of f_01Reset)(Sub(f) Click(f.buOk))
                Click(Forms.f_10First.buReset)
                Assert.Equal(master.A_Yosan, GC.A_Yosan)
                Assert.Equal(0, GC.StageFlg)
                Assert.Equal(ships(0, 0).C_Hoyuu(0), SMst1(0, 0).C_Hoyuu(0))
                ' The icon count is kept, as the items' box is not ticked.
                Assert.Equal(icons, IcDat.Count(Function(i) i.A_UniID <> ""))

                Dim saved = CoD()(0).Split(","c)
                Assert.Equal(master.A_Yosan.ToString(), saved(5))
                Assert.Equal("0", saved(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWebLinkHandsTheSiteAddressToTheSystemsUrlOpener()
        Run(Sub()
                StartTitle()
                Dim got = Path.Combine(Folder, "url.txt"), browser = Path.Combine(Folder, "browser.sh")
                ' The script writes its first argument to url.txt, and chmod makes it runnable
                ' before BROWSER points at it.
                File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & got & "'" & vbLf)
                Process.Start("chmod", "+x " & browser).WaitForExit()
                Dim old = Environment.GetEnvironmentVariable("BROWSER")
                Environment.SetEnvironmentVariable("BROWSER", browser)
                ' BROWSER is restored in Finally even when the click or the wait fails.
                Try
                    Click(Forms.f_00Title.lWeb)
                    ' The script runs as another process, so the test pumps until url.txt has
                    ' text; Trim later drops the newline echo adds.
                    Pump(Function() File.Exists(got) AndAlso File.ReadAllText(got) <> "")
                Finally
                    Environment.SetEnvironmentVariable("BROWSER", old)
                End Try
                Assert.Equal("http://game-site.example/", File.ReadAllText(got).Trim())
            End Sub)
    End Sub
End Class
