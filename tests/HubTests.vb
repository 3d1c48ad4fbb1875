Imports System.IO

''' <summary>The strategy hub f_10First and the screens that only it opens.</summary>
Public Class HubTests
    <Fact>
    Public Sub ClosingTheHubSavesAndEndsAndContinueReturnsToIt()
        ' The four save files are deleted after NewGame so the existence checks prove that closing
        ' the hub writes them.
        Run(Sub()
                NewGame()
                Dim files = {"ffFleetD.dat", "ffAlloD.dat", "AssA.dat", "CoD.dat"}.Select(Function(x) Path.Combine(Folder, "SaveD", x)).ToList()
                files.ForEach(Sub(x) File.Delete(x))
                Forms.f_10First.Close()
                Assert.All(files, Sub(x) Assert.True(File.Exists(x), x))
                ' An empty OpenForms shows that closing the hub ends the program rather than
                ' returning to the title.
                Assert.Empty(Application.OpenForms)

                ' ContinueGame restarts with pKeep True over the same Folder, so the commander ID
                ' read back comes from the files the close just wrote.
                ContinueGame()
                Assert.Equal("A0003", GC.PCUID)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAStageOnTheMapGoesNoFurtherThanTheStagesWon()
        Run(Sub()
                NewGame()
                ' With StageFlg 2, index 2 is the furthest selectable: its map point selects it,
                ' shown as 3 in lInfo, while index 3 leaves the selection at 2.
                GC.StageFlg = 2
                With Forms.f_10First
                    Mouse(.iBMap, "Up", CInt(BMst(2).A_Pos.x), CInt(BMst(2).A_Pos.y))
                    Assert.Equal(2, GC.SelStage)
                    Assert.StartsWith("3 ", .lInfo.Text)
                    Mouse(.iBMap, "Up", CInt(BMst(3).A_Pos.x), CInt(BMst(3).A_Pos.y))
                    Assert.Equal(2, GC.SelStage)
                    ' In free mode all stages won still stop at the free-mode limit.
                    GC.StageFlg = UBound(BMst)
                    ' The empty key left free mode (zPMode 0), so the point past C_MuryouStageMax
                    ' is refused even with every stage won.
                    Dim over = BMst(C_MuryouStageMax + 1).A_Pos
                    Mouse(.iBMap, "Up", CInt(over.x), CInt(over.y))
                    Assert.Equal(2, GC.SelStage)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub EveryScreenTheHubOpensClosesBackToIt()
        Run(Sub()
                NewGame()
                With Forms.f_10First
                    ' Each screen is closed the way its own buttons allow, buOk on some and
                    ' buClose on others.
                    OpenAndClose(Of f_11Hensei)(.buHensei, Sub(f) f.buOk.PerformClick())
                    OpenAndClose(Of f_12Assign)(.buAssign, Sub(f) f.buClose.PerformClick())
                    OpenAndClose(Of f_13Placement)(.buPlace, Sub(f) f.buClose.PerformClick())
                    OpenAndClose(Of f_14dispatch)(.buDispatch, Sub(f) f.buClose.PerformClick())
                    OpenAndClose(Of f_18Board)(.buBoard, Sub(f) f.buClose.PerformClick())
                    OpenAndClose(Of f_19TMado)(.buTeitoku, Sub(f) f.buOk.PerformClick())
                    OpenAndClose(Of f_0TList)(.buTList, Sub(f) f.buClose.PerformClick())
                    OpenAndClose(Of f_01Reset)(.buReset, Sub(f) f.buOk.PerformClick())
                    OpenAndClose(Of f_50music)(.buMusic, Sub(f) f.buClose.PerformClick())
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub AppointingAKeyPostShowsOnTheHubAndIsSaved()
        Run(Sub()
                NewGame()
                With Forms.f_10First
                    ' A new game starts with the first key post shown as the vacant text 空席.
                    Assert.Contains("空席", CStr(.lbYou.Items(0)))
                    ' PickCard's rule picks card (0, 0) on the next commander list, which the
                    ' click on lbYou's first line opens.
                    PickCard(0, 0)
                    Mouse(.lbYou, "Up", 5, 5)
                    Dim uid = IPMst(GC.PSide).b(0).AdUID
                    Assert.NotEqual("", uid)
                    Assert.Contains(retName_AUID(uid, 1, ""), CStr(.lbYou.Items(0)))
                    ' Post, holder and bonus of every line fit in the box.
                    Assert.All(.lbYou.Items.Cast(Of String), Sub(x) Assert.InRange(TextRenderer.MeasureText(x, .lbYou.Font).Width, 0, .lbYou.ClientSize.Width))
                    ' The ID follows a comma in SaveD\IPDat.dat, so the appointment is on disk
                    ' without the hub being closed.
                    Assert.Contains("," & uid, File.ReadAllText(Path.Combine(Folder, "SaveD", "IPDat.dat")))
                End With
            End Sub)
    End Sub

    ''' <summary>A click on the hub's button pBu opens screen T, which pClose closes as a player does once its help boxes are answered; then the hub is drawn again and usable.</summary>
    Private Sub OpenAndClose(Of T As Form)(pBu As Button, pClose As Action(Of T))
        Dim seen = False, act As Action(Of T) = Nothing
        act = Sub(f)
                  ' A help box that opened after the rule matched waits for its answer.
                  If Not f.Enabled Then OnForm(act, Function(x) x.Enabled) : Return
                  seen = True
                  pClose(f)
              End Sub
        OnForm(act, Function(f) f.Enabled)
        With Forms.f_10First
            ' Clearing the map picture lets the later NotNull check prove the hub redrew it after
            ' the screen closed.
            .iBMap.Image = Nothing
            Click(pBu)
            Assert.True(seen, GetType(T).Name & " did not open")
            Assert.Empty(Application.OpenForms.OfType(Of T)())
            Assert.NotNull(.iBMap.Image)
            Assert.True(.Visible And .Enabled)
        End With
    End Sub
End Class
