Partial Class f_11Hensei
    Inherits System.Windows.Forms.Form

    Friend WithEvents iJin As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lNo As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtJName As System.Windows.Forms.TextBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents iJD As System.Windows.Forms.PictureBox
    Friend WithEvents lHosei As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents iSJBook As System.Windows.Forms.PictureBox
    Friend WithEvents iAJBook As System.Windows.Forms.PictureBox
    Friend WithEvents cmbSJ As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAJ As System.Windows.Forms.ComboBox
    Friend WithEvents iMD As System.Windows.Forms.PictureBox
    Friend WithEvents JD As System.Windows.Forms.PictureBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents iFace0 As System.Windows.Forms.PictureBox
    Friend WithEvents lN0 As System.Windows.Forms.Label
    Friend WithEvents bu4 As System.Windows.Forms.Button
    Friend WithEvents bu3 As System.Windows.Forms.Button
    Friend WithEvents bu2 As System.Windows.Forms.Button
    Friend WithEvents bu1 As System.Windows.Forms.Button
    Friend WithEvents bu0 As System.Windows.Forms.Button
    Friend WithEvents lN5 As System.Windows.Forms.Label
    Friend WithEvents lN4 As System.Windows.Forms.Label
    Friend WithEvents iFace5 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace4 As System.Windows.Forms.PictureBox
    Friend WithEvents lN3 As System.Windows.Forms.Label
    Friend WithEvents lN2 As System.Windows.Forms.Label
    Friend WithEvents lN1 As System.Windows.Forms.Label
    Friend WithEvents iFace1 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace2 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace3 As System.Windows.Forms.PictureBox
    Friend WithEvents iDFace As System.Windows.Forms.PictureBox
    Friend WithEvents buOk As System.Windows.Forms.Button
    Friend WithEvents lFlHosei As System.Windows.Forms.Label
    Friend WithEvents lAbi5 As System.Windows.Forms.Label
    Friend WithEvents lAbi4 As System.Windows.Forms.Label
    Friend WithEvents lAbi3 As System.Windows.Forms.Label
End Class
