''' <summary>
''' Re-tints the picture in picTesD on each click and shows the result in PictureBox1. A click reads
''' the preset index tesColorI, picks red, green and blue factors from twelve presets, and passes
''' them with the source image to CreateColorCorrectedImage. It then updates the index through sKa
''' and Mod 12 so the next click uses the stored value. A close started by the user calls AllExit.
''' </summary>
Public Class jikken

    Private Sub jikken_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only a close started by the user runs AllExit; closes from code or from system shutdown
        ' skip it.
        If e.CloseReason = CloseReason.UserClosing Then
            Call AllExit()
        End If
    End Sub

    ''' <summary>
    ''' Preset index kept between clicks; it starts at 0, so the first click uses case 0.
    ''' </summary>
    Private tesColorI As Integer

    Private Sub picTesD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTesD.Click

        Dim startT As Long = Environment.TickCount
        Dim reda As Single = 1.0
        Dim greena As Single = 1.0
        Dim blua As Single = 1.0
        Dim picD As Bitmap = picTesD.Image
        Dim picR As Image

        ' The label shows the index for this click, before sKa changes it.
        lN00.Text = tesColorI

        ' For example, index 0 gives red 1.6, green 0.7 and blue 0.7; any value outside 0 to 11
        ' falls to Case Else, where all three factors are 1.
        Select Case tesColorI
            Case Is = 0
                reda = 1.6
                greena = 0.7
                blua = 0.7
            Case Is = 1
                Reda = 1.4
                Greena = 1.1
                Blua = 0.7
            Case Is = 2
                Reda = 1.5
                Greena = 1.5
                Blua = 0.3
            Case Is = 3
                Reda = 1.2
                Greena = 1.5
                Blua = 0.3
            Case Is = 4
                Reda = 2.0
                Greena = 2.0
                Blua = 1.0
            Case Is = 5
                reda = 0.5
                greena = 0.5
                blua = 0.5
            Case Is = 6
                Reda = 0.3
                Greena = 0.3
                Blua = 1.5
            Case Is = 7
                Reda = 0.3
                Greena = 1.5
                Blua = 0.3
            Case Is = 8
                Reda = 1.5
                Greena = 0.3
                Blua = 1.5
            Case Is = 9
                Reda = 1.0
                Greena = 1.5
                Blua = 1.5
            Case Is = 10
                Reda = 1.2
                Greena = 1.2
                Blua = 1.5
            Case Is = 11
                Reda = 0.3
                Greena = 0.3
                Blua = 0.3
            Case Else
                reda = 1
                greena = 1
                blua = 1
        End Select

        ' Mod 12 wraps a non-negative index back into 0 to 11, so 12 becomes 0.
        Call sKa(tesColorI, 1) : tesColorI = tesColorI Mod 12

        picR = CreateColorCorrectedImage(picD, reda, greena, blua)

        ' The previous image is disposed before it is replaced, so an old bitmap does not stay
        ' alive after each click; on the first click Image is Nothing and this is skipped.
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
        End If
        PictureBox1.Image = picR

        Dim endT As Long = Environment.TickCount - startT

    End Sub

    Private Sub jikken_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
