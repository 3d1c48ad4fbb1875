Imports System.IO
Imports System.Runtime.ExceptionServices

''' <summary>The player's own commanders: title 新規提督登録, the list f_Editlist and the editor f_EditAd.</summary>
Public Class EditorTests
    ''' <summary>新規提督登録 shows once a commander is chosen: a new game, its hub closed, the title started again over that save.</summary>
    Private Sub StartWithACommander()
        NewGame()
        Forms.f_10First.Close()
        StartTitle(True)
    End Sub

    ''' <summary>
    ''' Holds only the first exception any Guard caught in this test. xUnit makes a new instance for
    ''' each test, so it starts as Nothing every time and is never cleared within one test.
    ''' </summary>
    Private Failure As ExceptionDispatchInfo

    ''' <summary>pAct on a dialog; what it throws closes the dialog, so its caller goes on, and is thrown again there by Rethrow.</summary>
    Private Function Guard(Of T As Form)(pAct As Action(Of T)) As Action(Of T)
        Return Sub(f)
                   Try
                       pAct(f)
                   Catch ex As Exception
                       ' Guards nest. A failing editor is disposed, and its Rethrow in InEditor
                       ' throws inside InList's guarded action. That guard keeps the first capture
                       ' and disposes the list, and InList's Rethrow then raises the editor's
                       ' error with its original stack.
                       If Failure Is Nothing Then Failure = ExceptionDispatchInfo.Capture(ex)
                       f.Dispose()
                   End Try
               End Sub
    End Function

    Private Sub Rethrow()
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>新規提督登録 on the title; pAct runs on the list, then 終了 closes it.</summary>
    Private Sub InList(pAct As Action(Of f_Editlist))
        ' The 終了 click sits inside the guard, so a failure anywhere in pAct still disposes the
        ' list instead of leaving it open.
        OnForm(Of f_Editlist)(Guard(Of f_Editlist)(Sub(l)
                                                       pAct(l)
                                                       Click(l.buClose)
                                                   End Sub))
        ' The handler is set before bu2 is clicked, and Rethrow runs only after that click
        ' returns, once the list is gone.
        Click(Forms.f_00Title.bu2)
        Rethrow()
    End Sub

    ''' <summary>A click on pOpen (新規 or 編集) opens the editor; pAct runs on it and must leave it.</summary>
    Private Sub InEditor(pOpen As Button, pAct As Action(Of f_EditAd))
        ' Guard(pAct) infers T as f_EditAd; the order matches InList: handler first, then the
        ' click that opens the editor, then Rethrow.
        OnForm(Of f_EditAd)(Guard(pAct))
        Click(pOpen)
        Rethrow()
    End Sub

    ''' <summary>新規, ランダム生成, 保存して戻る; returns the name the editor made.</summary>
    Private Function AddRandom(l As f_Editlist) As String
        Dim name = ""
        InEditor(l.buAdd, Sub(ed)
                              Click(ed.buRamdom)
                              ' The name is read after buRamdom fills it and before buSave leaves
                              ' the editor.
                              name = ed.txtName0.Text
                              Click(ed.buSave)
                          End Sub)
        Return name
    End Function

    Private Function Items(l As f_Editlist) As List(Of String)
        ' Rows are display strings, and the tests find a commander in them by substring, not by
        ' whole-row equality.
        Return l.lst_T.Items.Cast(Of String).ToList()
    End Function

    ''' <summary>The lines of SaveD\NAMst.dat, split into fields.</summary>
    Private Function NAMst() As List(Of String())
        ' Blank lines are dropped, so an empty file gives zero records. The tests read these
        ' fields: 0 the UID, 4 and 5 the two name boxes, 7 the first ability, 18 the lFs value and
        ' 24 the face file name.
        Return File.ReadAllLines(Path.Combine(Folder, "SaveD", "NAMst.dat"), Sjis).
            Where(Function(x) x <> "").Select(Function(x) x.Split(","c)).ToList()
    End Function

    ''' <summary>The value an ability label shows (e.g. "統率   47").</summary>
    Private Function Abi(pLabel As Label) As Integer
        ' Right keeps the last three characters and Val reads them. "統率   47" gives " 47", which
        ' reads as 47; "統率  100" gives 100; text with no digits gives 0.
        Return CInt(Val(Right(pLabel.Text, 3)))
    End Function

    <Fact>
    Public Sub ARandomAndATypedCommanderAreListedAndSaved()
        Run(Sub()
                StartWithACommander()
                Dim random = "", com = 0, bonus = 0, fs = 0, fsBonus = 0
                InList(Sub(l)
                           random = AddRandom(l)
                           InEditor(l.buAdd, Sub(ed)
                                                 ed.txtName0.Text = "テスト・ヤマダ"
                                                 ed.txtName1.Text = "ヤマダ"
                                                 ' The ability, pool and lFs values are taken before
                                                 ' any click, so the changes can be checked as
                                                 ' differences; the number in lFs sits on its first
                                                 ' line.
                                                 com = Abi(ed.lAbi0) : bonus = CInt(ed.lBonus.Text)
                                                 fs = CInt(ed.lFs.Text.Split(CChar(vbLf))(0)) : fsBonus = CInt(ed.lFsBonus.Text)
                                                 ' Three clicks of bu00 move 3 points from the pool
                                                 ' into the first ability. Each buFs00 click moves 10
                                                 ' from lFsBonus into fs, so two clicks expect fs +
                                                 ' 20.
                                                 For i = 1 To 3
                                                     Click(ed.bu00)
                                                 Next
                                                 Click(ed.buFs00)
                                                 Click(ed.buFs00)
                                                 Assert.Equal(com + 3, Abi(ed.lAbi0))
                                                 Assert.Equal(bonus - 3, CInt(ed.lBonus.Text))
                                                 Assert.Equal(fsBonus - 20, CInt(ed.lFsBonus.Text))
                                                 Click(ed.buSave)
                                             End Sub)
                           ' There are two rows, one per save, and both are found by name.
                           Assert.Equal(2, l.lst_T.Items.Count)
                           Assert.Contains(Items(l), Function(x) x.Contains(random))
                           Assert.Contains(Items(l), Function(x) x.Contains("テスト・ヤマダ"))
                       End Sub)
                Dim recs = NAMst()
                Assert.Equal(2, recs.Count)
                ' Records keep save order, so the random commander is record 0.
                Assert.Equal(random, recs(0)(4))
                With recs(1)
                    Assert.Equal({"テスト・ヤマダ", "ヤマダ"}, { .ElementAt(4), .ElementAt(5)})
                    Assert.Equal(com + 3, CInt(.ElementAt(7)))
                    Assert.Equal(fs + 20, CInt(.ElementAt(18)))
                    ' Field 24 must hold something other than the literal 顔ファイル名.
                    Assert.NotEqual("顔ファイル名", .ElementAt(24))
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub TheListSortsByAColumnBothWaysAndFiltersBySide()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           ' An imperial commander with 統率 1 (能力1ベース), and an alliance one (the editor keeps that box) with a point more; 統率 sorts high first.
                           InEditor(l.buAdd, Sub(ed)
                                                 Click(ed.buSide0)
                                                 ed.txtName0.Text = "テイコク・イチ" : ed.txtName1.Text = "イチ"
                                                 Click(ed.Label16)
                                                 Click(ed.buAbiReset)
                                                 Click(ed.buSave)
                                             End Sub)
                           InEditor(l.buAdd, Sub(ed)
                                                 Click(ed.buSide1)
                                                 ed.txtName0.Text = "ドウメイ・ニ" : ed.txtName1.Text = "ニ"
                                                 Click(ed.bu00)
                                                 Click(ed.buSave)
                                             End Sub)
                           ' The first click of buSort02 puts the higher 統率 first, so the alliance
                           ' commander leads; a second click reverses the order.
                           Click(l.buSort02)
                           Assert.Contains("ドウメイ", Items(l)(0))
                           Click(l.buSort02)
                           Assert.Contains("テイコク", Items(l)(0))

                           ' bu_Side steps through 帝国, then the alliance side alone, then both
                           ' again, showing one, one and two rows.
                           Click(l.bu_Side)
                           Assert.Equal("帝国", l.bu_Side.Text)
                           Assert.Equal(1, l.lst_T.Items.Count)
                           Assert.Contains("テイコク", Items(l)(0))
                           Click(l.bu_Side)
                           Assert.Equal(1, l.lst_T.Items.Count)
                           Assert.Contains("ドウメイ", Items(l)(0))
                           Click(l.bu_Side)
                           Assert.Equal(2, l.lst_T.Items.Count)
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditingACommanderAndSavingReplacesItsRecord()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           Dim name = AddRandom(l)
                           Dim before = NAMst()(0)
                           ' Selecting row 0 picks the record buUpD edits; only one record exists,
                           ' so the row and the record match.
                           l.lst_T.SelectedIndex = 0
                           InEditor(l.buUpD, Sub(ed)
                                                 Assert.Equal(name, ed.txtName0.Text)
                                                 Assert.Equal(CInt(before(7)), Abi(ed.lAbi0))
                                                 ed.txtName0.Text = "カイメイ・サレタ"
                                                 Click(ed.buSave)
                                             End Sub)
                           Assert.Equal(1, l.lst_T.Items.Count)
                           Assert.Contains("カイメイ・サレタ", Items(l)(0))
                           Dim after = NAMst()
                           Assert.Equal(1, after.Count)
                           ' The UID in field 0 is kept, so the record is replaced rather than
                           ' added, and fields 6 through 23 (Skip 6, Take 18) stay as they were.
                           Assert.Equal(before(0), after(0)(0))
                           Assert.Equal("カイメイ・サレタ", after(0)(4))
                           Assert.Equal(before.Skip(6).Take(18), after(0).Skip(6).Take(18))
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub DeletingACommanderAsksAndRemovesItFromTheListAndTheFile()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           Dim first = AddRandom(l)
                           Dim second = AddRandom(l)
                           ' The row is found by name, because the list's order is not assumed.
                           l.lst_T.SelectedIndex = Items(l).FindIndex(Function(x) x.Contains(second))
                           ' With the confirmation answered No, the first delete keeps both rows;
                           ' the second delete goes through and also removes the record from the
                           ' file.
                           AnswerMsg(False)
                           Click(l.buDelet)
                           Assert.Equal(2, l.lst_T.Items.Count)
                           Click(l.buDelet)
                           Assert.Equal(1, l.lst_T.Items.Count)
                           Assert.Contains(first, Items(l)(0))
                           Assert.Equal({first}, NAMst().Select(Function(x) x(4)))
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub LeavingTheEditorWithoutSavingAsksAndKeepsTheListAsItWas()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           Dim name = AddRandom(l)
                           InEditor(l.buAdd, Sub(ed)
                                                 ed.txtName0.Text = "ホゾン・シナイ"
                                                 ' With the question answered No, the first cancel
                                                 ' keeps the editor open; the second cancel closes
                                                 ' and disposes it, and the list and file still hold
                                                 ' only the random commander.
                                                 AnswerMsg(False)
                                                 Click(ed.buCancel)
                                                 Assert.True(ed.Visible)
                                                 Click(ed.buCancel)
                                                 Assert.True(ed.IsDisposed)
                                             End Sub)
                           Assert.Equal(1, l.lst_T.Items.Count)
                           Assert.Contains(name, Items(l)(0))
                           Assert.Equal({name}, NAMst().Select(Function(x) x(4)))
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedCommandersAreInTheGameAfterARestart()
        Run(Sub()
                StartWithACommander()
                Dim name = ""
                InList(Sub(l) name = AddRandom(l))
                ' The saved record's UID is read from the file before the restart.
                Dim uid = NAMst()(0)(0)

                StartTitle(True)
                ' After StartTitle(True) reloads, rAUIDtoAi must find that UID at an AMst index of
                ' NAMstStartN or above, carrying the saved name.
                Dim ai = rAUIDtoAi(uid)
                Assert.True(ai >= NAMstStartN)
                Assert.Equal(name, AMst(ai).A_Name(0))
                InList(Sub(l) Assert.Contains(name, Items(l)(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheEditorRefusesPointsBeyondThePool()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           InEditor(l.buAdd, Sub(ed)
                                                 ' A click at each bar's right end spends what the pool allows.
                                                 For Each bar In {ed.Bar00, ed.Bar10, ed.Bar20, ed.Bar30, ed.Bar40, ed.Bar50}
                                                     Mouse(bar, "Down", bar.Width - 1, 5)
                                                     Mouse(bar, "Up", bar.Width - 1, 5)
                                                 Next
                                                 Assert.Equal("0", ed.lBonus.Text)
                                                 Dim labels = {ed.lAbi0, ed.lAbi1, ed.lAbi2, ed.lAbi3, ed.lAbi4, ed.lAbi5}
                                                 Dim ups = {ed.bu00, ed.bu10, ed.bu20, ed.bu30, ed.bu40, ed.bu50}
                                                 ' The first ability still under 100 is chosen, so
                                                 ' the refused point is put down to the empty pool.
                                                 Dim i = Array.FindIndex(labels, Function(x) Abi(x) < 100)
                                                 Dim v = Abi(labels(i))
                                                 Click(ups(i))
                                                 Assert.Equal(v, Abi(labels(i)))
                                                 Assert.Equal("0", ed.lBonus.Text)
                                                 ' Cancelling without saving leaves NAMst.dat with no
                                                 ' record.
                                                 Click(ed.buCancel)
                                             End Sub)
                           Assert.Equal(0, NAMst().Count)
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub AFaceFromAnotherFolderIsCopiedToSaveFaceAndKeptThroughLaterEdits()
        Run(Sub()
                StartWithACommander()
                ' A face from Face is copied under another name into a folder outside it, giving
                ' the editor a file to copy in.
                Dim other = Path.Combine(Folder, "other", "myface.jpg")
                Directory.CreateDirectory(Path.GetDirectoryName(other))
                File.Copy(Directory.GetFiles(Path.Combine(Folder, "Face"))(0), other)
                InList(Sub(l)
                           InEditor(l.buAdd, Sub(ed)
                                                 ' The file dialog's answer is queued before the
                                                 ' mouse-up on buFaceFile that opens it.
                                                 FileDialogAnswer(other)
                                                 Mouse(ed.buFaceFile, "Up", 5, 5)
                                                 ed.txtName1.Text = "カオ"
                                                 Click(ed.buSave)
                                             End Sub)
                       End Sub)
                ' The file lands in SaveFace, and the record keeps only the bare file name.
                Assert.True(File.Exists(Path.Combine(Folder, "SaveFace", "myface.jpg")))
                Assert.Equal("myface.jpg", NAMst()(0)(24))
            End Sub)
    End Sub

    <Fact>
    Public Sub FreeModeRegistersNoMoreThanEightCommanders()
        Run(Sub()
                StartWithACommander()
                InList(Sub(l)
                           ' Eight saves reach the limit. A ninth buAdd shows the 体験版で登録できる提督は box
                           ' instead of adding, and the list and the file both stay at eight.
                           For i = 1 To 8
                               AddRandom(l)
                           Next
                           Click(l.buAdd)
                           Assert.Contains("体験版で登録できる提督は", Messages.Last())
                           Assert.Equal(8, l.lst_T.Items.Count)
                       End Sub)
                Assert.Equal(8, NAMst().Count)
            End Sub)
    End Sub
End Class
