' On a user-initiated close only, this form calls f_10First.FirstReDispAll, disposes itself, and
' then calls AllExit if f_10First is not visible.
Partial Public Class f_11Hensei
    Inherits System.Windows.Forms.Form

    Public Sub form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            f_10First.FirstReDispAll()
            Me.Dispose()
            If f_10First.Visible = False Then
                Call AllExit()
            End If
        End If
    End Sub

End Class
