Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program as a player does: every test body runs on one UI thread (the program's forms are
''' per-thread default instances), in a fresh copy of the shipped data, started by the program's own Main
''' steps and f_Pass; modal boxes are answered by rules that a test sets before the click that opens them.
''' </summary>
Module Game
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    Private Answerer As System.Windows.Forms.Timer
    Private ReadOnly Rules As New List(Of Rule)
    Private ReadOnly Acting As New HashSet(Of Form)
    ''' <summary>Texts of the message boxes (MsgBox) that the answerer closed, oldest first.</summary>
    Public ReadOnly MsgBoxes As New List(Of String)
    ''' <summary>Texts of the fMsg boxes that the answerer answered, oldest first.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public Folder As String
    ''' <summary>The encoding of every data and save file.</summary>
    Public ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    Private Deadline As DateTime
    ''' <summary>What was open when the test ran out of time, or Nothing.</summary>
    Private Stuck As String
    Private MsgBoxButton As String = ""

    ''' <summary>The program's default form instances (My.Forms of privaza).</summary>
    Public ReadOnly Property Forms As privaza.My.MyProject.MyForms
        Get
            Return privaza.My.MyProject.Forms
        End Get
    End Property

    Private Class Rule
        Public Match As Func(Of Form, Boolean)
        Public Act As Action(Of Form)
    End Class

    ''' <summary>Runs pBody on the UI thread and rethrows what it throws.</summary>
    Public Sub Run(pBody As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                      For Each a In Work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.IsBackground = True
            UiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Deadline = DateTime.Now.AddSeconds(120)
                         Stuck = Nothing
                         pBody()
                     Catch ex As Exception
                         err = ex
                     Finally
                         If Stuck IsNot Nothing Then err = New TimeoutException(Stuck)
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' A fresh copy of the shipped data, then Main's readers and the licence form f_Pass with the saved
    ''' (empty) key, up to the title with its story skipped. pKeep keeps the save data of the last start.
    ''' </summary>
    Public Sub StartTitle(Optional pKeep As Boolean = False)
        CloseAll()
        If Not pKeep Then
            Folder = Path.Combine(Path.GetTempPath(), "privaza-" & Guid.NewGuid().ToString("N"))
            Dim src = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            For Each d In Directory.GetDirectories(src)
                CopyDir(d, Path.Combine(Folder, Path.GetFileName(d)))
            Next
            ' The build makes these two empty folders beside the data.
            Directory.CreateDirectory(Path.Combine(Folder, "SaveD"))
            Directory.CreateDirectory(Path.Combine(Folder, "SaveFace"))
        End If
        Environment.CurrentDirectory = Folder
        ' A fresh process has these lists apart; a start without AssA/AlloA makes the save list the master list.
        AssDat = New ArrayList
        AlloDat = New ArrayList
        ' Nor has it read the saved commanders: the masters come first again, then SaveD\NAMst.dat after them.
        NAMstStartN = 0
        ' Nor has its hub joined f_12Assign's fleets (fiFD) to the fleets read here; the last start's would stay joined to the old ones.
        ReDim fiFD(1, 4)
        ReadMsgData()
        ReadCo(GC, 0)
        ReadCo(GC, 1)
        SkipStory()
        Dim pass As New f_Pass
        pass.Show()
        Pump(Function() f0_TFlg = 2)
    End Sub

    ''' <summary>The next title's story scroll is skipped by a click on its picture, as a player does (the scroll sets DoubleBuffered first).</summary>
    Public Sub SkipStory()
        OnForm(Of f_00Title)(Sub(f)
                                 Mouse(f.iBack, "Up", 10, 10)
                                 If f0_TFlg = 0 Then SkipStory()
                             End Sub,
                             Function(f) CBool(GetType(Control).GetProperty("DoubleBuffered", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
    End Sub

    ''' <summary>Raises a mouse event ("Down", "Move" or "Up", which clicks too) on pCtrl at (pX, pY), as the pointer does.</summary>
    Public Sub Mouse(pCtrl As Control, pKind As String, pX As Integer, pY As Integer, Optional pButton As MouseButtons = MouseButtons.Left)
        Dim e As New MouseEventArgs(pButton, 1, pX, pY, 0)
        Invoke(pCtrl, "OnMouse" & pKind, e)
        If pKind = "Up" And Not pCtrl.IsDisposed Then
            Invoke(pCtrl, "OnClick", e)
            Invoke(pCtrl, "OnMouseClick", e)
        End If
    End Sub

    ''' <summary>Clicks pCtrl, a button, label or picture, as the pointer does.</summary>
    Public Sub Click(pCtrl As Control)
        If TypeOf pCtrl Is Button Then
            DirectCast(pCtrl, Button).PerformClick()
            Return
        End If
        Mouse(pCtrl, "Down", 5, 5)
        Mouse(pCtrl, "Up", 5, 5)
    End Sub

    Private Sub Invoke(pCtrl As Control, pMethod As String, e As EventArgs)
        GetType(Control).GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pCtrl, New Object() {e})
    End Sub

    Private Sub CopyDir(pFrom As String, pTo As String)
        Directory.CreateDirectory(pTo)
        For Each f In Directory.GetFiles(pFrom)
            File.Copy(f, Path.Combine(pTo, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(pFrom)
            CopyDir(d, Path.Combine(pTo, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>Disposes every open form and forgets the rules and boxes of the last test.</summary>
    Public Sub CloseAll()
        Rules.Clear()
        MsgBoxButton = ""
        MsgBoxes.Clear()
        Messages.Clear()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Lets the program run until pCond holds; fails after pSeconds.</summary>
    Public Sub Pump(pCond As Func(Of Boolean), Optional pSeconds As Double = 30)
        StartAnswerer()
        Dim limit = DateTime.Now.AddSeconds(pSeconds)
        Do Until pCond()
            If Stuck IsNot Nothing Then Throw New TimeoutException(Stuck)
            If DateTime.Now > limit Then Throw New TimeoutException("the program did not get there in " & pSeconds & " s")
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>Lets the program run for pSeconds.</summary>
    Public Sub Idle(pSeconds As Double)
        Dim limit = DateTime.Now.AddSeconds(pSeconds)
        Pump(Function() DateTime.Now > limit, pSeconds + 5)
    End Sub

    ''' <summary>The next time a visible form of type T is open (modal or not), pAct runs on it once.</summary>
    Public Sub OnForm(Of T As Form)(pAct As Action(Of T), Optional pWhen As Func(Of T, Boolean) = Nothing)
        StartAnswerer()
        Rules.Add(New Rule With {
            .Match = Function(f) TypeOf f Is T AndAlso (pWhen Is Nothing OrElse pWhen(DirectCast(f, T))),
            .Act = Sub(f) pAct(DirectCast(f, T))})
    End Sub

    ''' <summary>The next fMsg box is answered with OK (or Cancel when pOk is False).</summary>
    Public Sub AnswerMsg(Optional pOk As Boolean = True)
        OnForm(Of fMsg)(Sub(f)
                            Messages.Add(fMsgP.msgStr)
                            If pOk Then f.buOk.PerformClick() Else f.buCancel.PerformClick()
                        End Sub)
    End Sub

    ''' <summary>The next MsgBox is answered with its button captioned pButton (e.g. "OK" to a file dialog's question to replace a file) instead of being closed.</summary>
    Public Sub AnswerMsgBox(pButton As String)
        MsgBoxButton = pButton
    End Sub

    Private Sub StartAnswerer()
        If Answerer IsNot Nothing Then Return
        Answerer = New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Answerer.Tick, AddressOf Answer
        Answerer.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        If DateTime.Now > Deadline Then
            ' The test is stopped by closing its forms, which ends any dialog it waits in, so the next test starts clean.
            Deadline = DateTime.MaxValue
            Stuck = "stuck with open forms: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.Name & If(x.Visible, "", "(hidden)")))
            CloseAll()
            Return
        End If
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Acting.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                MsgBoxes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text = MsgBoxButton)
                MsgBoxButton = ""
                If b IsNot Nothing Then b.PerformClick() Else f.Close()
                Continue For
            End If
            Dim r = Rules.FirstOrDefault(Function(x) x.Match(f))
            If r IsNot Nothing Then Rules.Remove(r)
            If r Is Nothing And Not (TypeOf f Is fMsg Or TypeOf f Is f_49Kakutoku2) Then Continue For
            Acting.Add(f)
            ' Posted, not run in the tick: Mono fires no tick while one runs, and the action may open a dialog.
            f.BeginInvoke(Sub()
                              Try
                                  If r IsNot Nothing Then
                                      r.Act(f)
                                  ElseIf TypeOf f Is fMsg Then
                                      Messages.Add(fMsgP.msgStr)
                                      DirectCast(f, fMsg).buOk.PerformClick()
                                  Else
                                      TurnCard(DirectCast(f, f_49Kakutoku2), 0)
                                  End If
                              Finally
                                  Acting.Remove(f)
                              End Try
                          End Sub)
        Next
    End Sub
End Module

''' <summary>What a player does on the program's screens, through the pointer.</summary>
Module Player
    ''' <summary>A private field of the program's form or module, read as a test looks at it.</summary>
    Public Function Field(pObj As Object, pName As String) As Object
        Dim t As Type = If(TypeOf pObj Is Type, DirectCast(pObj, Type), pObj.GetType())
        Dim fi = t.GetField(pName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static)
        Return fi.GetValue(If(TypeOf pObj Is Type, Nothing, pObj))
    End Function

    ''' <summary>
    ''' One step on the loot cards: the first click shuffles, then a click on card pCard (or the first
    ''' one not turned) turns it, and once all allowed are turned a click closes the cards.
    ''' </summary>
    Public Sub TurnCard(f As f_49Kakutoku2, pCard As Integer)
        If f_49EnFlg = 3 Then
            Do While GetID.Contains(pCard) And pCard < UBound(preGItem)
                pCard += 1
            Loop
            Dim pos = preGItem(pCard).vec.Now
            Mouse(f.iBG, "Move", CInt(pos.x), CInt(pos.y))
            Mouse(f.iBG, "Up", CInt(pos.x), CInt(pos.y))
        ElseIf f_49EnFlg = 2 Or f_49EnFlg = 4 Then
            Mouse(f.iBG, "Up", 5, 5)
        End If
    End Sub

    ''' <summary>The next file dialog gets pPath typed as its file name and its save/open button pressed.</summary>
    Public Sub FileDialogAnswer(pPath As String)
        OnForm(Of Form)(Sub(f)
                            Dim d = Field(f, "owner")
                            Dim fi = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                            CType(fi("fileNameComboBox"), ComboBox).Text = pPath
                            CType(fi("openSaveButton"), Button).PerformClick()
                        End Sub, Function(f) f.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>The enemy's fleets deployed just ahead of the player's (at 8600), at x = pX.</summary>
    Public Sub EnemyNear(Optional pX As Integer = 8000)
        For k = 0 To 1
            With ffiAlloD(1, GC.SelStage).Dat(k).oVec.Vec
                .Now.x = pX : .Last.x = pX
            End With
        Next
    End Sub

    ''' <summary>The next commander list, once its tutorial boxes are answered, picks the card at (pCol, pRow) with the pointer: hover over the portrait, press and release.</summary>
    Public Sub PickCard(pCol As Integer, pRow As Integer)
        OnForm(Of f_0TList)(Sub(f)
                                Dim en = Field(f, "T_En"), md = Field(f, "MDwh")
                                Dim x = CInt(en.LT.X + en.WH.X * pCol + md.WH.X / 2), y = CInt(en.LT.Y + en.WH.Y * pRow + md.WH.Y / 2)
                                For i = 1 To 200
                                    Mouse(f.iTBook, "Move", x, y)
                                    If f.l1.Text.StartsWith("clNML:0") Then Exit For
                                    Threading.Thread.Sleep(1)
                                Next
                                Mouse(f.iTBook, "Down", x, y)
                                Mouse(f.iTBook, "Up", x, y)
                            End Sub, Function(f) f.Visible AndAlso Not CBool(Field(f, "pr_TmFlg")) AndAlso f.iTBook.Height > 1)
    End Sub

    ''' <summary>はじめから on the title: the commander at (0, 0) is chosen and confirmed, the login bonus taken, and the hub opens.</summary>
    Public Sub NewGame()
        StartTitle()
        PickCard(0, 0)
        Click(Forms.f_00Title.bu0)
        Pump(Function() Forms.f_10First.Visible)
    End Sub

    ''' <summary>つづきから after a restart over the save data of the last start, up to the hub.</summary>
    Public Sub ContinueGame()
        StartTitle(True)
        Click(Forms.f_00Title.bu1)
        Pump(Function() Forms.f_10First.Visible)
    End Sub
End Module
