Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>The assessment f_39Assesse2 and the loot cards f_49Kakutoku2, from the battle's end back to the hub.</summary>
Public Class AssessmentTests
    <Fact>
    Public Sub AFoughtOutBattleEndsOnceInAVictoryThatShowsBothSidesLossesAndCreditsAndClaimsReparations()
        ' yosan is set only once the battle's timer runs, so the rise checked below is what the
        ' battle's end adds to the treasury.
        Dim yosan As Long
        Run(Sub()
                NewGame()
                ' The enemy, deployed near, brings only its flagship unit with 3 ships in its flagship's fleet.
                EnemyNear(8300)
                With ffiFD(1, ffiAlloD(1, GC.SelStage).Dat(0).FID)
                    For u = 0 To UBound(.UD)
                        .UD(u).D_Ships(0) = If(u = 0, 3, 0)
                    Next
                End With
                Click(Forms.f_10First.buSyutugeki)
                ' Pump repeats the condition until it holds; an enabled bTimer is the sign that
                ' f_20Battle is fighting.
                Pump(Function() Forms.f_20Battle.bTimer.Enabled)
                yosan = GC.A_Yosan
                ' Of busp2, buSp1 and buSp0, buSp0 gives bTimer the shortest interval (see the
                ' speed test in BattleTests). No unit is emptied by hand here as Battle does, so
                ' the timer fights the battle out.
                Forms.f_20Battle.buSp0.PerformClick()
                ' The limit here is 90 where Battle waits 60, because this battle has to be fought
                ' to its end.
                Pump(Function() Application.OpenForms.OfType(Of f_39Assesse2)().Any(Function(x) x.buNext.Visible), 90)
                Assert.True(Forms.f_20Battle.IsDisposed Or Not Forms.f_20Battle.Visible)
                ' The mini map f_22MMap opened with the battle must close with it.
                Assert.Empty(Application.OpenForms.OfType(Of f_22MMap)())
                ' VicFlg is 0 on the player's win here and 2 on the loss in
                ' ALostBattleShowsTheLossAndItsReparationsAreSaved.
                Assert.Equal(0, VicFlg)
                Assert.Single(Messages.Where(Function(m) m.Contains("勝利")))
                Assert.Contains(Messages, Function(m) m.StartsWith("損害状況に応じた賠償金を請求しました。"))
                Assert.True(GC.A_Yosan > yosan)
                ' The new treasury must appear between commas in CoD.dat, so the reparations are
                ' written to the save file and not only held in GC.
                Assert.Contains("," & GC.A_Yosan & ",", File.ReadAllText(Saved("CoD.dat")))
                With Forms.f_39Assesse2
                    Assert.StartsWith(BMst(GC.SelStage).A_Name, .lTime.Text)
                    For Each s In {0, 1}
                        ' lInfo is a private Label array, read through Field; index s is the side.
                        Dim info = DirectCast(Field(Forms.f_39Assesse2, "lInfo"), Label())(s).Text
                        Dim side = UD.Where(Function(u) u.A_Side = s)
                        Assert.Equal(side.Sum(Function(u) CInt(u.D_Ships(0))), Figure(info, "艦艇"))
                        ' Sunk ships are the starting D_Ships(0) minus the remaining D_Ships(1).
                        ' The enemy unit above starts with 3 and ends with 0, so it adds 3.
                        Assert.Equal(side.Sum(Function(u) CInt(u.D_Ships(0) - u.D_Ships(1))), Figure(info, "撃沈"))
                    Next
                    Assert.True(Figure(.lInfo1.Text, "撃沈") > 0)
                    ' The player's fleets earn the win's credits; the bars are drawn against maxima that are not 0.
                    Assert.Matches("^[\d,]+pts$", .lCredit0.Text)
                    ' With an empty label, Figure reads the first run of digits: "1,250pts" gives
                    ' 1250.
                    Assert.True(Figure(.lCredit0.Text, "") > 0)
                    Assert.True(.iCredit0.Width > .iCredit1.Width)
                    ' p1 must have some width, so the smaller bar is still drawn.
                    Assert.True(.p0.Width > .p1.Width And .p1.Width > 0)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub ACommanderWithEnoughMeritIsPromotedAndSavedInADat()
        Dim ai As Integer, rank As Integer
        Run(Sub()
                Fight(False, Sub()
                                 ' FDst(GC.PSide).st is the player's first fleet in the battle; ai
                                 ' is its commander.
                                 ai = rAUIDtoAi(FD(FDst(GC.PSide).st).AUID(0))
                                 rank = AMst(ai).B_RankID(1)
                                 ' One point short of the next rank's merit.
                                 AMst(ai).C_Credit(1) = RMst(rank - 1).B_Raise(AMst(ai).A_Side) - 1
                                 ' With the file deleted, any ADat.dat found afterwards was
                                 ' written by the promotion.
                                 File.Delete(Saved("ADat.dat"))
                             End Sub)
                Assert.True(AMst(ai).B_RankID(1) < rank)
                Assert.Contains(Messages, Function(m) m.Contains("昇進の辞令が届いています"))
                Dim rec = File.ReadAllLines(Saved("ADat.dat"), Sjis).Single(Function(l) l.StartsWith(AMst(ai).A_UniID & ",")).Split(","c)
                ' In the save, field 5 holds the rank and field 6 the merit.
                Assert.Equal({CStr(AMst(ai).B_RankID(1)), CStr(AMst(ai).C_Credit(1))}, {rec(5), rec(6)})
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLootCardsAreDealtAfreshAndAFlippedCardsPrizeIsGrantedAndSaved()
        Dim dealt = False, closed = False, yosan As Long, won As New List(Of GetItemData), shipsShort As New List(Of Boolean)
        Run(Sub()
                Fight(False, Sub()
                                 ' The newest ship type is held in full and one ship card is drawn: it is of a type short of its quota.
                                 With SMst1(0, 5)
                                     ' B_CanDo 1 with C_Hoyuu(0) equal to C_Hoyuu(1) makes type 5
                                     ' available but at its quota.
                                     .B_CanDo = 1 : .C_Hoyuu(0) = .C_Hoyuu(1)
                                 End With
                                 DispNSeigen = 1
                                 ' The login bonus's cards were shown before; the battle's are dealt face down anew.
                                 OnForm(Of f_49Kakutoku2)(Sub(f)
                                                              ' And, not AndAlso, so all three parts are always
                                                              ' evaluated. The cards count as dealt anew when none
                                                              ' is turned (GetI 0, every GetID -1) and the close
                                                              ' button is hidden.
                                                              dealt = GetI = 0 And GetID.All(Function(x) CInt(x) = -1) And Not f.buClose.Visible
                                                              yosan = GC.A_Yosan
                                                              shipsShort = preGItem.Where(Function(c) c.I_ID = 0).Select(Function(c) SMst1(0, c.A_ID).C_Hoyuu(0) < SMst1(0, c.A_ID).C_Hoyuu(1)).ToList()
                                                              ' The saves are deleted before any card is turned,
                                                              ' so Granted finds only files written by the prizes.
                                                              For Each n In {"CoD.dat", "SDat.dat", "ADat.dat", "IcDat.dat"}
                                                                  File.Delete(Saved(n))
                                                              Next
                                                              For i = 1 To 20
                                                                  ' Card 0 is turned until f_49EnFlg reaches 4, the
                                                                  ' value the login-bonus test sees once every card is
                                                                  ' granted. The limit of 20 keeps the loop finite.
                                                                  If f_49EnFlg <> 4 Then TurnCard(f, 0)
                                                              Next
                                                              ' The first GetI entries of GetID are the indices
                                                              ' into preGItem of the cards turned, in order.
                                                              won = GetID.Take(GetI).Select(Function(k) preGItem(CInt(k))).ToList()
                                                              Mouse(f.iBG, "Up", 5, 5)
                                                              closed = Not f.Visible
                                                          End Sub, Function(f) f_49EnFlg = 2)
                             End Sub)
                Assert.True(dealt, "not dealt afresh")
                Assert.True(closed, "not closed")
                Assert.Equal({True}, shipsShort)
                Assert.NotEmpty(won)
                won.ForEach(AddressOf Granted)
                ' Each money card (I_ID 6) adds C_Num hundred million. For example, cards with
                ' C_Num 1 and 2 raise the treasury by 300000000. The L suffix keeps the product
                ' Long.
                Assert.Equal(won.Where(Function(c) c.I_ID = 6).Sum(Function(c) c.C_Num * 100000000L), GC.A_Yosan - yosan)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLoginBonusCardsOfANewGameAreAllGrantedThroughTheSameForm()
        Run(Sub()
                NewGame()
                Assert.Contains(Messages, Function(m) m.Contains("3Daysボーナス"))
                Assert.Equal(4, f_49EnFlg)
                ' GetID must list 0, 1, 2 … up to the last card, so every login card was turned,
                ' in order.
                Assert.Equal(Enumerable.Range(0, preGItem.Length), GetID.Select(Function(x) CInt(x)))
                preGItem.ToList().ForEach(AddressOf Granted)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLootInformationShowsTheSameCardsAgainAndGrantsNothingTwice()
        Dim shown = "", again As Object() = Nothing
        Run(Sub()
                Fight(False)
                Dim ids = GetID.ToArray(), yosan = GC.A_Yosan
                ' The handler is registered before buKInfo is clicked, so it runs on the form that
                ' click opens.
                OnForm(Of f_49Kakutoku2)(Sub(f)
                                             shown = f.lMsg.Text
                                             again = GetID.ToArray()
                                             Mouse(f.iBG, "Up", 5, 5)
                                         End Sub)
                Click(Forms.f_39Assesse2.buKInfo)
                Assert.Contains("獲得物確認", shown)
                Assert.Equal(ids, again)
                ' An unchanged treasury shows that no money card was granted a second time.
                Assert.Equal(yosan, GC.A_Yosan)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewBattleReturnsToTheHubWithTheNextStageOpen()
        Run(Sub()
                Fight(False)
                ' Winning stage 0 opens stage 1 through GC.StageFlg.
                Assert.Equal(1, GC.StageFlg)
                ' The button lies inside the window, where the player can click it.
                Assert.InRange(Forms.f_39Assesse2.buNext.Bottom, 0, Forms.f_39Assesse2.ClientSize.Height)
                Click(Forms.f_39Assesse2.buNext)
                Pump(Function() Forms.f_10First.Visible)
                Assert.Empty(Application.OpenForms.OfType(Of f_39Assesse2)())
                With Forms.f_10First
                    ' iBMap_MouseUp selects a stage only up to StageMax and within StageR of its
                    ' point. A click on stage 1's centre works only if the win opened it.
                    Mouse(.iBMap, "Up", CInt(BMst(1).A_Pos.x), CInt(BMst(1).A_Pos.y))
                    Assert.Equal(1, GC.SelStage)
                    ' DispInfo numbers stages from 1, so stage index 1 shows as "2 ".
                    Assert.StartsWith("2 " & BMst(1).A_Name, .lInfo.Text)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub WinningAStageShortOfTheFurthestOpensNoFurtherStage()
        Run(Sub()
                NewGame()
                ' Stage 1 is already open while stage 0 stays selected.
                GC.StageFlg = 1
                Battle(1 - GC.PSide)
                Assert.Equal(0, GC.SelStage)
                ' The win on stage 0 leaves StageFlg at 1; it does not become 2.
                Assert.Equal(1, GC.StageFlg)
            End Sub)
    End Sub

    <Fact>
    Public Sub ALostBattleShowsTheLossAndItsReparationsAreSaved()
        Dim yosan As Long, n As Integer
        Run(Sub()
                Fight(True, Sub()
                                ' Both values are taken inside the battle, before the loss is
                                ' settled.
                                yosan = GC.A_Yosan
                                n = GC.A_BattleCnt
                            End Sub)
                Assert.Equal(2, VicFlg)
                Assert.Contains(Messages, Function(m) m.Contains("敗北"))
                Assert.Contains(Messages, Function(m) m.StartsWith("与えた損害に応じた賠償金が請求されました。"))
                Dim info = DirectCast(Field(Forms.f_39Assesse2, "lInfo"), Label())(GC.PSide).Text
                Assert.True(Figure(info, "撃沈") > 0)
                ' On a loss the loot button stays hidden and f_49EnFlg stays 0, so no loot is
                ' dealt.
                Assert.False(Forms.f_39Assesse2.buKInfo.Visible)
                Assert.Equal(0, f_49EnFlg)
                Assert.Equal(0, GC.StageFlg)
                Dim paid = yosan - GC.A_Yosan
                Assert.True(paid > 0)
                ' The treasury and battle count must match the loss after StartTitle(True) too,
                ' which is how the test checks that they were saved.
                StartTitle(True)
                Assert.Equal(yosan - paid, GC.A_Yosan)
                Assert.Equal(n + 1, GC.A_BattleCnt)
            End Sub)
    End Sub

    ''' <summary>A new game and a battle from its hub (see Battle).</summary>
    Private Sub Fight(pPlayerLoses As Boolean, Optional pSetup As Action = Nothing)
        NewGame()
        ' Sides are 0 and 1, so 1 - GC.PSide is the enemy.
        Battle(If(pPlayerLoses, GC.PSide, 1 - GC.PSide), pSetup)
    End Sub

    ''' <summary>出撃 on the selected stage with the deployed fleets; pSetup runs in the battle, then side pLoser's flagship unit has lost its last ship, so the next tick ends the battle; the assessment runs until 新たなる戦いへ shows.</summary>
    Private Sub Battle(pLoser As Integer, Optional pSetup As Action = Nothing)
        Click(Forms.f_10First.buSyutugeki)
        Pump(Function() Forms.f_20Battle.bTimer.Enabled)
        If pSetup IsNot Nothing Then pSetup()
        ' UDst(pLoser).st is the loser's first unit. Zeroing its current ships lets the next tick
        ' end the battle.
        UD(UDst(pLoser).st).D_Ships(1) = 0
        Pump(Function() Application.OpenForms.OfType(Of f_39Assesse2)().Any(Function(x) x.buNext.Visible), 60)
    End Sub

    ''' <summary>The prize of card pCard is in the program's data and in its save file.</summary>
    Private Sub Granted(pCard As GetItemData)
        With pCard
            Select Case .I_ID
                Case 0 : Assert.Equal(1, SMst1(0, .A_ID).B_CanDo) : Assert.True(File.Exists(Saved("SDat.dat")))
                ' A granted commander is saved with ",1," right after its UniID.
                Case 1 : Assert.Equal(1, AMst(.A_ID).B_CanDo) : Assert.Contains(AMst(.A_ID).A_UniID & ",1,", File.ReadAllText(Saved("ADat.dat")))
                Case 6 : Assert.Contains("," & GC.A_Yosan & ",", File.ReadAllText(Saved("CoD.dat")))
                ' Every other card is an icon, found by its UniID both in IcDat and in IcDat.dat.
                Case Else
                    Dim uid = .Icon.A_UniID
                    Assert.Contains(IcDat, Function(x) x.A_UniID = uid)
                    Assert.Contains(uid, File.ReadAllText(Saved("IcDat.dat")))
            End Select
        End With
    End Sub

    Private Function Saved(pName As String) As String
        Return Path.Combine(Folder, "SaveD", pName)
    End Function

    ''' <summary>The number after pLabel in the text pText (e.g. "撃沈    200隻").</summary>
    Private Function Figure(pText As String, pLabel As String) As Integer
        ' The label may be followed by spaces, and commas in the number are dropped: "撃沈
        ' 1,200隻" gives 1200. If nothing matches, CInt("") throws and the test fails.
        Return CInt(Regex.Match(pText, pLabel & "\s*([\d,]+)").Groups(1).Value.Replace(",", ""))
    End Function
End Class
