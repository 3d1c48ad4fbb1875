Imports System.IO

''' <summary>Start-up, the title screen, the licence dialog and the end of the program.</summary>
Public Class TitleTests
    <Fact>
    Public Sub StartsWithAnEmptyKeyInFreeModeAndShowsTheTitle()
        ' StartTitle answers f_Pass with the saved empty key, so the program is in free mode
        ' (zPMode 0) and the continue button bu1 is hidden.
        Run(Sub()
                StartTitle()
                Assert.Equal(0, zPMode)
                Assert.Equal("", GC.PassC)
                With Forms.f_00Title
                    Assert.True(.bu0.Visible)
                    Assert.True(.bu4.Visible)
                    Assert.False(.bu1.Visible)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheMapRotatesIt()
        Run(Sub()
                StartTitle()
                Dim before = oCamera.Vec.vRelat
                With Forms.f_00Title
                    ' Each redraw lets go of the picture it replaces.
                    Dim shown = .iBack.Image
                    ' The drag runs in 40 steps of (5, 3) pixels from (200, 200) to the release at
                    ' (400, 320).
                    Mouse(.iBack, "Down", 200, 200)
                    For i = 1 To 40
                        Mouse(.iBack, "Move", 200 + i * 5, 200 + i * 3)
                        Threading.Thread.Sleep(2)
                    Next
                    Mouse(.iBack, "Up", 400, 320)
                    ' Reading Width of a disposed GDI+ image throws ArgumentException, so this
                    ' proves the first picture was replaced.
                    Assert.Throws(Of ArgumentException)(Function() shown.Width)
                End With
                Assert.NotEqual(before.x, oCamera.Vec.vRelat.x)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLicenceDialogRefusesAWrongKeyAlsoAtTheNextStartAndAnEmptyKeyReturnsInFreeMode()
        Run(Sub()
                StartTitle()
                Click(Forms.f_00Title.lLicenseKey)
                Assert.True(Forms.f_Pass.Visible)
                Forms.f_Pass.txtPass.Text = "wrong"
                Click(Forms.f_Pass.bOk)
                ' Game's answerer closes each MsgBox and records its text in MsgBoxes, which
                ' CloseAll empties.
                Pump(Function() MsgBoxes.Count > 0)
                Assert.Equal("ライセンスキーが違います。", MsgBoxes(0))
                Assert.Equal(0, zPMode)
                ' Ende saves the key typed; the next start refuses it and leaves its dialog open.
                Click(Forms.f_00Title.bu4)
                ' The restart is done by hand over the kept Folder: StartTitle's second ReadCo and
                ' a new f_Pass, without SkipStory, so the refused dialog can be seen open.
                CloseAll()
                ReadCo(GC, 1)
                Dim pass As New f_Pass
                pass.Show()
                Pump(Function() MsgBoxes.Count > 0 And pass.Visible)
                Assert.Equal("ライセンスキーが違います。", MsgBoxes(0))
                ' SkipStory is registered before OK so the title reached with the empty key has
                ' its story skipped, as in StartTitle.
                pass.txtPass.Text = ""
                SkipStory()
                Click(pass.bOk)
                Pump(Function() f0_TFlg = 2)
                Assert.False(pass.Visible)
                Assert.Equal(0, zPMode)
            End Sub)
    End Sub

    <Fact>
    Public Sub EndeAndTheCloseBoxSaveAndEnd()
        Run(Sub()
                StartTitle()
                ' CoD.dat is deleted before each exit so its presence afterwards shows that exit
                ' saved.
                Dim cod = Path.Combine(Folder, "SaveD", "CoD.dat")
                File.Delete(cod)
                Click(Forms.f_00Title.bu4)
                Assert.True(File.Exists(cod))
                Assert.Empty(Application.OpenForms)

                StartTitle(True)
                File.Delete(cod)
                ' Close stands for the close box; StartTitle(True) reused the Folder of the first
                ' exit.
                Forms.f_00Title.Close()
                Assert.True(File.Exists(cod))
                Assert.Empty(Application.OpenForms)
            End Sub)
    End Sub
End Class
