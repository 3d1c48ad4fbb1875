Partial Class f_20Battle
    Inherits System.Windows.Forms.Form

    Friend WithEvents iZoom0 As System.Windows.Forms.PictureBox
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents iZoom1 As System.Windows.Forms.PictureBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents lz00 As System.Windows.Forms.Label
    Friend WithEvents lz01 As System.Windows.Forms.Label
    Friend WithEvents lz02 As System.Windows.Forms.Label
    Friend WithEvents lz03 As System.Windows.Forms.Label
    Friend WithEvents lz13 As System.Windows.Forms.Label
    Friend WithEvents lz12 As System.Windows.Forms.Label
    Friend WithEvents lz11 As System.Windows.Forms.Label
    Friend WithEvents lz10 As System.Windows.Forms.Label
    Friend WithEvents iKirikae0 As System.Windows.Forms.PictureBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents bTimer As System.Windows.Forms.Timer
    Friend WithEvents lZa As System.Windows.Forms.Label
    Friend WithEvents iBack As System.Windows.Forms.PictureBox
    Friend WithEvents iKirikae1 As System.Windows.Forms.PictureBox
    Friend WithEvents l09 As System.Windows.Forms.Label
    Friend WithEvents l08 As System.Windows.Forms.Label
    Friend WithEvents paCom As System.Windows.Forms.Panel
    Friend WithEvents chkFInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkMark1 As System.Windows.Forms.CheckBox
    Friend WithEvents paVs As System.Windows.Forms.Panel
    Friend WithEvents iPin As System.Windows.Forms.PictureBox
    Friend WithEvents lFn14 As System.Windows.Forms.Label
    Friend WithEvents iFn14 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn11 As System.Windows.Forms.Label
    Friend WithEvents iFn11 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn10 As System.Windows.Forms.Label
    Friend WithEvents iFn10 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn13 As System.Windows.Forms.Label
    Friend WithEvents iFn13 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn12 As System.Windows.Forms.Label
    Friend WithEvents iFn12 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn00 As System.Windows.Forms.Label
    Friend WithEvents iFn00 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn03 As System.Windows.Forms.Label
    Friend WithEvents iFn03 As System.Windows.Forms.PictureBox
    Friend WithEvents lFn04 As System.Windows.Forms.Label
    Friend WithEvents iFn04 As System.Windows.Forms.PictureBox
End Class
