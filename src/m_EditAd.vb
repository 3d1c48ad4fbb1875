''' <summary>
''' Module-wide state for admiral editing: the selected side and admiral index, an edit mode, and
''' change flags that all default to True except EA_cb_0Base.
''' </summary>
Module m_EditAd
    Public EA_SelSide As Integer
    Public EA_SelAi As Integer
    Public EA_cb_Name As Boolean = True '提督状況欄　名前　変更フラグ
    Public EA_cb_Gender As Boolean = True '　性別   変更フラグ
    Public EA_cb_FaceFile As Boolean = True 'FaceFile
    Public EA_cb_Rank As Boolean = True '            Rank変更フラグ
    Public EA_cb_Atb1 As Boolean = True '           AtbID変更フラグ
    Public EA_cb_Abi As Boolean = True
    Public EA_HenMode As Integer
    Public EA_cb_0Base As Boolean = False
    Public EL_buSide As Integer '武将画廊サイドループ
End Module
