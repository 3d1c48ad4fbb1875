''' <summary>
''' Shows a story: StartSettei fills the caption and label from m_Data entries keyed by pStID, and a
''' user close or a click on the label or form plays m_Music.se_pi and disposes the form.
''' </summary>
Public Class f_15BStory

    Public Sub form_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Other close reasons, such as a shutdown by Windows or the application, skip the sound
        ' and the explicit Dispose.
        If e.CloseReason = CloseReason.UserClosing Then
            m_Music.se_pi()
            Me.Dispose()
        End If
    End Sub


    Private Sub lStory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lStory.Click, MyBase.Click
        m_Music.se_pi()
        Me.Dispose()
    End Sub

    Public Sub StartSettei(pStID As Integer)
        m_Common.BGRandom(Me)

        Me.Text = m_Data.BMst(pStID).A_Name

        Me.lStory.Text = m_Data.Readst2Mst(pStID)

    End Sub
End Class
