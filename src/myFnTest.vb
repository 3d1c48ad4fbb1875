''' <summary>
''' memob sets up text drawing and then draws a string. The font is copied from a new Control's
''' default font, and alignment is near. The rectangle takes its position from p000's x and y and
''' its size from p040's x and y. It sets the shared m_Graphics.p to a white brush of width 1, fills
''' that rectangle on g, and then draws the string into it.
''' </summary>
Module めも
    '-------------------------------------------------------------------------------
    ' 文字列を描画する
    '-------------------------------------------------------------------------------
    Public Sub memob()
        Dim ms As New Control
        Dim f000 As New Font(ms.Font.Name, ms.Font.SizeInPoints)

        Dim p000 As m_3DMapJikken.vXyz
        Dim p040 As m_3DMapJikken.vXyz

        Dim rectf040 As New RectangleF(p000.x, p000.y, p040.x, p040.y)

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near

        m_Graphics.p.Brush = Brushes.White
        m_Graphics.p.Width = 1.0

        ' 背景を更新
        g.FillRectangle(Brushes.Transparent, rectf040)

        Dim s As String = ""
        g.DrawString(s, f000, m_Graphics.p.Brush, rectf040, sf)

    End Sub

End Module
