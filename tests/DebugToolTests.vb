Imports System.IO

''' <summary>The hub's debug tools: obstacle map editor, master-commander editor, old assessment.</summary>
Public Class DebugToolTests

    ''' <summary>A new game in debug mode, set by the test after the start (nothing in the program sets it), up to the hub.</summary>
    Private Shared Sub DebugHub()
        ' zPMode is set after the title screen appears but before the card is picked, so the game
        ' begins in debug mode.
        StartTitle()
        zPMode = 2
        PickCard(0, 0)
        Click(Forms.f_00Title.bu0)
        Pump(Function() Forms.f_10First.Visible)
    End Sub

    ''' <summary>The obstacles of a layout file, as "GID x y" rounded to whole map units.</summary>
    Private Shared Function Obstacles(pFile As String) As String()
        ' The file is read as Shift-JIS, empty lines are skipped, and the lines are sorted, so
        ' comparisons do not depend on the order in which obstacles were written.
        Return File.ReadAllLines(Path.Combine(Folder, "fm", pFile), Sjis).Where(Function(l) l <> "").
            Select(Function(l) l.Split(","c)).Select(Function(a) a(0) & " " & Math.Round(CSng(a(1))) & " " & Math.Round(CSng(a(2)))).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub ObstaclesPlacedOnAStageAreInItsFileAndOnTheHubsBattlefield()
        Run(Sub()
                DebugHub()
                Dim hub = Forms.f_10First
                ' The map editor button is visible on the hub because the game runs in debug mode.
                Assert.True(hub.buMapEdit.Visible)
                Click(hub.buMapEdit)
                Dim ed = Forms.l_mapEdit
                Assert.True(ed.Visible)
                ed.cmbStage.SelectedIndex = GC.SelStage
                Click(ed.buAllDel)
                ' The palette is a grid of 5 columns by 4 rows; cw and ch are the size of one
                ' cell.
                Dim cw = ed.iAst.ClientSize.Width \ 5, ch = ed.iAst.ClientSize.Height \ 4
                Dim kind = Sub(k As Integer, b As MouseButtons)
                               ' Palette entry k is at column k mod 5 and row k \ 5; for example,
                               ' 12 is column 2, row 2, and the click lands at that cell's centre.
                               Mouse(ed.iAst, "Down", (k Mod 5) * cw + cw \ 2, (k \ 5) * ch + ch \ 2, b)
                               Mouse(ed.iAst, "Up", (k Mod 5) * cw + cw \ 2, (k \ 5) * ch + ch \ 2, b)
                           End Sub
                Dim put = Sub(x As Integer, y As Integer, b As MouseButtons)
                              Mouse(ed.iMap, "Down", x, y, b)
                              Mouse(ed.iMap, "Up", x, y, b)
                          End Sub
                kind(1, MouseButtons.Left) ' ブラックホール
                put(100, 100, MouseButtons.Left)
                put(300, 100, MouseButtons.Left)
                kind(0, MouseButtons.Right) ' back to the palette
                kind(12, MouseButtons.Left) ' 大隕石
                put(100, 300, MouseButtons.Left)
                put(300, 100, MouseButtons.Right) ' deletes the second
                ' Map units run from 0 to 10000 across the map's width; for example, on a
                ' 500-pixel map, 100 pixels become 2000.
                Dim u = Function(px As Integer) Math.Round(px * 10000.0F / ed.iMap.ClientSize.Width)
                ' Two obstacles are expected: the first black hole and the large meteor; the
                ' second black hole was deleted.
                Dim placed = {"1 " & u(100) & " " & u(100), "12 " & u(100) & " " & u(300)}

                ' The layout goes to the stage's file under the name the save dialog offers.
                Dim stageFile = "AstD" & GC.SelStage.ToString("00") & ".dat"
                ' The save dialog is answered with the stage's own file, and the message box that
                ' follows is answered with OK.
                FileDialogAnswer(Path.Combine(Folder, "fm", stageFile))
                AnswerMsgBox("OK")
                Click(ed.buSave)
                Click(ed.buClose)
                Assert.False(ed.Visible)
                Assert.Equal(placed, Obstacles(stageFile))
                ' AstD99.dat holds the same layout as the stage's file.
                Assert.Equal(placed, Obstacles("AstD99.dat"))

                ' A click on the stage redraws the hub's battlefield with what the stage's file holds.
                Mouse(hub.iBMap, "Up", CInt(BMst(GC.SelStage).A_Pos.x), CInt(BMst(GC.SelStage).A_Pos.y))
                ' Only entries with a GID above -1 count, and their positions are rounded and
                ' sorted the same way as in Obstacles.
                Assert.Equal(placed, AstD.Where(Function(a) a.GID > -1).Select(Function(a) a.GID & " " & Math.Round(a.Vec.Now.x) & " " & Math.Round(a.Vec.Now.y)).OrderBy(Function(x) x).ToArray())
            End Sub)
    End Sub
    <Fact>
    Public Sub AMasterCommandersAttributeIsChangedAndSavedOnlyBySave()
        Run(Sub()
                DebugHub()
                Dim amst = Path.Combine(Folder, "fm", "AMst.dat")
                Dim before = File.ReadAllLines(amst, Sjis)
                Dim row = "", atb = -1
                Dim change = Sub(f As jz_EditPeru, pDone As Button)
                                 Click(f.chk1) ' 同盟軍
                                 f.CmbT_s.SelectedIndex = 2
                                 row = f.CmbT_s.Text
                                 ' The attribute moves to the next one and wraps around; for
                                 ' example, with 4 items, index 3 becomes 0.
                                 atb = (f.CmbAtb1.SelectedIndex + 1) Mod f.CmbAtb1.Items.Count
                                 f.CmbAtb1.SelectedIndex = atb
                                 Click(pDone)
                             End Sub
                ' After Cancel, the master file is byte-for-byte unchanged.
                OnForm(Of jz_EditPeru)(Sub(f) change(f, f.buCancel))
                Click(Forms.f_10First.buEditPeru)
                Assert.Equal(before, File.ReadAllLines(amst, Sjis))

                OnForm(Of jz_EditPeru)(Sub(f) change(f, f.buSave))
                Click(Forms.f_10First.buEditPeru)
                ' Save closes the editor.
                Assert.False(Application.OpenForms.OfType(Of jz_EditPeru).Any())
                Dim after = File.ReadAllLines(amst, Sjis)
                Assert.Equal(before.Length, after.Length)
                Dim changed = Enumerable.Range(0, after.Length).Where(Function(i) after(i) <> before(i)).ToList()
                ' Exactly one commander's line changed.
                Assert.Single(changed)
                Dim a = after(changed(0)).Split(","c), b = before(changed(0)).Split(","c)
                ' Field 2 becomes 1 after 同盟軍 is ticked, and field 5 is part of the chosen row's
                ' text.
                Assert.Equal("1", a(2))
                Assert.Contains(a(5), row)
                Assert.Equal(atb.ToString(), a(13))
                ' With field 13 copied over, the old line must equal the new one, which shows that
                ' no other field changed.
                b(13) = a(13)
                Assert.Equal(String.Join(",", b), after(changed(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheOldAssessmentOpensAndDrawsItsPreview()
        Run(Sub()
                DebugHub()
                Click(Forms.f_10First.buAssess)
                Dim f = Forms.zf_30Assess
                ' The test waits until the preview image exists before checking it.
                Pump(Function() f.PictureBox1.Image IsNot Nothing)
                Assert.True(f.Visible)
                ' Its text is drawn in white at the preview's top left.
                Dim bm = DirectCast(f.PictureBox1.Image, Bitmap)
                ' The test searches the 100 by 100 square from 10,10 for any pixel with a red
                ' value above 128.
                Assert.True(Enumerable.Range(10, 100).Any(Function(x) Enumerable.Range(10, 100).Any(Function(y) bm.GetPixel(x, y).R > 128)), "no text drawn")
            End Sub)
    End Sub
End Class
