''' <summary>
''' Holds two program-wide integers, DispNSeigen and DispNSeigen2, with no logic.
''' </summary>
Module m_49
    Public DispNSeigen As Integer
    Public DispNSeigen2 As Integer

End Module
