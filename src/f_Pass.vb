''' <summary>
''' On first showing, unless f_00Title is visible, the form hides itself, runs StartDataInit, sets
''' zPMode to 0 and VicFlg to -1, then checks the key saved in GC. ChkPass is the single check
''' shared by Shown, the Enter key and bOk. An empty key continues in mode 0, the fixed key in mode
''' 1, and any other key shows the dialog again.
''' </summary>
Public Class f_Pass
    Private Sub f_Pass_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        If f_00Title.Visible Then
            Exit Sub
        End If
        Me.Hide()

        StartDataInit()

        '通常モード
        zPMode = 0

        VicFlg = -1

        tuduki_ChkAndSet_GTime()

        ' A saved key is only reused on the machine named in GC.MacinName; elsewhere it is
        ' blanked.
        If GC.MacinName <> Environment.MachineName Then
            GC.PassC = ""
        End If
        Me.txtPass.Text = GC.PassC
        ChkPass()

    End Sub
    Public Sub StartSettei()

    End Sub
    Private Sub txtPass_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        If Me.txtPass.Text = "" Then
            Me.txtPass.Text = ""
        End If
        ChkPass()
    End Sub

    Private Sub txtPass_TextChanged(sender As Object, e As System.EventArgs) Handles txtPass.TextChanged
    End Sub

    Private Sub bOk_Click(sender As System.Object, e As System.EventArgs) Handles bOk.Click
        ChkPass()
    End Sub
    Private Sub ChkPass()

        ' Only the stored copy is trimmed; the tests below use the raw text, so " " fails both and
        ' shows the message.
        GC.PassC = Trim(txtPass.Text)

        If txtPass.Text = "" Then
            f0_TFlg = 0
            zPMode = 0
            Me.Hide()
            If f_00Title.Visible Then
                f_00Title.Dispose()
            End If

            ' Both accepted branches differ only in the zPMode value set before f_00Show.
            f_00Show()
        ElseIf txtPass.Text = "LICENSE_KEY_PLACEHOLDER" Then
            f0_TFlg = 0

            zPMode = 1

            Me.Hide()
            If f_00Title.Visible Then
                f_00Title.Dispose()
            End If

            f_00Show()
        Else
            MsgBox("ライセンスキーが違います。")
            ' A wrong saved key shows the dialog for another key, or an empty one, once Shown has
            ' returned (Mono raises Shown again on a Show inside it).
            BeginInvoke(New MethodInvoker(AddressOf Show))
        End If
    End Sub

    Private Sub bSe_Click(sender As System.Object, e As System.EventArgs) Handles bSe.Click
        se_Qui(Me.txtPass.Text, 1)
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        mu_Qui(Me.txtPass.Text, 1)
    End Sub


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        MuStop()
    End Sub

    '====================================================================
End Class
