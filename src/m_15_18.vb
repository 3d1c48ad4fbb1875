''' <summary>
''' Holds one program-wide integer, pu18SelTabID, with no logic.
''' </summary>
Module m_15_18
    Public pu18SelTabID As Integer

End Module
