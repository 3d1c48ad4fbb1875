''' <summary>
''' Builds a preview bitmap for PictureBox1, or alternatively captures the active window into it. On
''' every Activated or Shown, f_StringDisp draws two lines of white text in a 100×200 box at
''' (10,10). It then renders iFace000 to a temporary bitmap and pastes it at that control's form
''' coordinates, so the preview mirrors the control's placement. The old image is disposed only
''' after the new one is assigned. f_GamenCopy sets ActFlg to 1 and ignores further calls until
''' StartSettei resets it to 0. After a 0.2 s wait, it sends Alt+PrintScreen, and any bitmap on the
''' clipboard is shown and the clipboard emptied. Finally, PictureBox1 moves to (-8,-31) and is
''' hidden.
''' </summary>
Public Class zf_30Assess
    Dim ActFlg As Integer

    Public Sub StartSettei()
        ActFlg = 0
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the preview is rebuilt every time.
    ''' Shown draws it too: under Mono with no window manager, Activated never comes.
    ''' </summary>
    Private Sub f_30Assess_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Call f_StringDisp()
    End Sub

    Private Sub f_StringDisp()
        Dim p_Bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim p_Grx As Graphics = Graphics.FromImage(p_Bmp)

        Dim dispstr As String = "智に働けば角が立つ。情に棹させば流される。" & ControlChars.CrLf & "意地を通せば窮屈だ。とかくに人の世は住みにくい。"
        Dim dispfont As New Font("MS UI Gothic", 9)
        Dim rectf040 As New RectangleF(10, 10, 100, 200)

        p_Grx.FillRectangle(Brushes.Transparent, rectf040)

        Dim sf As New StringFormat

        p_Grx.DrawString(dispstr, dispfont, Brushes.White, rectf040, sf)

        With Me.iFace000
            Dim Bmp As New Bitmap(.Width, .Height)
            Dim rectsrc As New Rectangle(0, 0, .Width, .Height)
            Dim rectdest As New Rectangle(.Left, .Top, .Width, .Height)
            Me.iFace000.DrawToBitmap(Bmp, rectsrc)
            p_Grx.DrawImage(Bmp, rectdest)
            Bmp.Dispose()
        End With

        sf.Dispose()
        dispfont.Dispose()
        p_Grx.Dispose()

        Dim oldImg As Image = PictureBox1.Image
        PictureBox1.Image = p_Bmp
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub


    Private Sub f_GamenCopy()
        If ActFlg = 1 Then
            Exit Sub
        End If

        m_Utility.Wait(0.2)
        ActFlg = 1

        ' クリップボードに画面を送る
        System.Windows.Forms.SendKeys.SendWait("%{PRTSC}")

        ' イメージ形式のデータだったら
        Dim d = Clipboard.GetDataObject
        If d IsNot Nothing Then
            ' ビットマップ形式のデータだったら
            Dim bmp As Image = d.GetData(System.Windows.Forms.DataFormats.Bitmap)
            If bmp IsNot Nothing Then
                ' PictureBox1に表示して、クリップボードに残さないためにクリアする
                Dim oldImg As Image = PictureBox1.Image
                PictureBox1.Image = bmp
                If oldImg IsNot Nothing Then oldImg.Dispose()
                System.Windows.Forms.Clipboard.SetDataObject(New DataObject())
            End If
        End If

        PictureBox1.Top = -31
        PictureBox1.Left = -8
        PictureBox1.Visible = False
    End Sub

End Class
