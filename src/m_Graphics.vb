''' <summary>
''' Holds the shared Graphics g and Pen p plus the scratch geometry fields that the drawing routines
''' in m_Graphics overwrite on each call.
''' </summary>
Module m_Graphics
    Public g As Graphics, p As Pen
    Dim d As Double, sx As Single, sy As Single, p1 As m_3DMapJikken.vXyz, p2 As m_3DMapJikken.vXyz, mmx As Single, mmy As Single
    Dim w_by As Single, h_by As Single, CosD As Single, SinD As Single
    Dim Line4() As Point = {New Point(0, 0), New Point(0, 0), New Point(0, 0), New Point(0, 0)}  '線4本
    Public DisBugID As Integer

    Public t21flg As Boolean

End Module
