Partial Class f_20Battle
    Inherits System.Windows.Forms.Form

End Class
