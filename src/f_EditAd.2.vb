Partial Public Class f_EditAd
    Inherits System.Windows.Forms.Form

End Class
