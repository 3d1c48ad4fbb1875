Partial Class f_EditAd
    Inherits System.Windows.Forms.Form

    Friend WithEvents iFace As System.Windows.Forms.PictureBox
    Friend WithEvents CmbAtb0 As System.Windows.Forms.ComboBox
    Friend WithEvents lPeru As System.Windows.Forms.Label
    Friend WithEvents lData As System.Windows.Forms.Label
    Friend WithEvents CmbAtb1 As System.Windows.Forms.ComboBox
    Friend WithEvents buSave As System.Windows.Forms.Button
    Friend WithEvents buCancel As System.Windows.Forms.Button
    Friend WithEvents txtName0 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbSide As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRank As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lAbi0 As System.Windows.Forms.Label
    Friend WithEvents lAbi1 As System.Windows.Forms.Label
    Friend WithEvents lAbi2 As System.Windows.Forms.Label
    Friend WithEvents Bar00 As System.Windows.Forms.PictureBox
    Friend WithEvents Bar10 As System.Windows.Forms.PictureBox
    Friend WithEvents Bar20 As System.Windows.Forms.PictureBox
    Friend WithEvents Bar50 As System.Windows.Forms.PictureBox
    Friend WithEvents Bar40 As System.Windows.Forms.PictureBox
    Friend WithEvents Bar30 As System.Windows.Forms.PictureBox
    Friend WithEvents lAbi5 As System.Windows.Forms.Label
    Friend WithEvents lAbi4 As System.Windows.Forms.Label
    Friend WithEvents lAbi3 As System.Windows.Forms.Label
    Friend WithEvents CmbT_s As System.Windows.Forms.ComboBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents buAbiReset As System.Windows.Forms.Button
    Friend WithEvents lBonus As System.Windows.Forms.Label
    Friend WithEvents buAbiEdiReset As System.Windows.Forms.Button
    Friend WithEvents bu00 As System.Windows.Forms.Button
    Friend WithEvents bu01 As System.Windows.Forms.Button
    Friend WithEvents bu11 As System.Windows.Forms.Button
    Friend WithEvents bu10 As System.Windows.Forms.Button
    Friend WithEvents bu21 As System.Windows.Forms.Button
    Friend WithEvents bu20 As System.Windows.Forms.Button
    Friend WithEvents bu51 As System.Windows.Forms.Button
    Friend WithEvents bu50 As System.Windows.Forms.Button
    Friend WithEvents bu41 As System.Windows.Forms.Button
End Class
