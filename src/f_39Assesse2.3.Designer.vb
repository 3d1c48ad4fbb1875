Partial Class f_39Assesse2
    Inherits System.Windows.Forms.Form

    Friend WithEvents iFace124 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace023 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace123 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace022 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace122 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace021 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace121 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace100 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace000 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace015 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace115 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace014 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace114 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace013 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace113 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace012 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace112 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace011 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace111 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace005 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace105 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace004 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace104 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace003 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace103 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace002 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace102 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace001 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace101 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace140 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace130 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace040 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace030 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace120 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace110 As System.Windows.Forms.PictureBox
End Class
