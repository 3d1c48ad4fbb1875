Public Class f_01Reset

    Private Sub f_01Reset_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
    Public Sub StartSettei()

        If m_Common.GC.A_GBCnt(18) = 0 Then Exit Sub


    End Sub

    Private Sub buOk_Click(sender As Object, e As EventArgs) Handles buOk.Click
        ' With no control box shown, this button is how the dialog closes.
        Me.Dispose()

    End Sub
End Class
