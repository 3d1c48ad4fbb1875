Partial Class f_11Hensei
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_11Hensei))
        Me.iJin = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lNo = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtJName = New System.Windows.Forms.TextBox()
        Me.l1 = New System.Windows.Forms.Label()
        Me.iJD = New System.Windows.Forms.PictureBox()
        Me.lHosei = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.iSJBook = New System.Windows.Forms.PictureBox()
        Me.iAJBook = New System.Windows.Forms.PictureBox()
        Me.cmbSJ = New System.Windows.Forms.ComboBox()
        Me.cmbAJ = New System.Windows.Forms.ComboBox()
        Me.iMD = New System.Windows.Forms.PictureBox()
        Me.JD = New System.Windows.Forms.PictureBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.iFace0 = New System.Windows.Forms.PictureBox()
        Me.lN0 = New System.Windows.Forms.Label()
        Me.bu4 = New System.Windows.Forms.Button()
        Me.bu3 = New System.Windows.Forms.Button()
        Me.bu2 = New System.Windows.Forms.Button()
        Me.bu1 = New System.Windows.Forms.Button()
        Me.bu0 = New System.Windows.Forms.Button()
        Me.lN5 = New System.Windows.Forms.Label()
        Me.lN4 = New System.Windows.Forms.Label()
        Me.iFace5 = New System.Windows.Forms.PictureBox()
        Me.iFace4 = New System.Windows.Forms.PictureBox()
        Me.lN3 = New System.Windows.Forms.Label()
        Me.lN2 = New System.Windows.Forms.Label()
        Me.lN1 = New System.Windows.Forms.Label()
        Me.iFace1 = New System.Windows.Forms.PictureBox()
        Me.iFace2 = New System.Windows.Forms.PictureBox()
        Me.iFace3 = New System.Windows.Forms.PictureBox()
        Me.iDFace = New System.Windows.Forms.PictureBox()
        Me.buOk = New System.Windows.Forms.Button()
        Me.lFlHosei = New System.Windows.Forms.Label()
        Me.lAbi5 = New System.Windows.Forms.Label()
        Me.lAbi4 = New System.Windows.Forms.Label()
        Me.lAbi3 = New System.Windows.Forms.Label()
        Me.lAbi2 = New System.Windows.Forms.Label()
        Me.lAbi1 = New System.Windows.Forms.Label()
        Me.lAbi0 = New System.Windows.Forms.Label()
        Me.lpName = New System.Windows.Forms.Label()
        Me.lFPow = New System.Windows.Forms.Label()
        Me.buAtcReset = New System.Windows.Forms.Button()
        Me.buPlu1 = New System.Windows.Forms.Button()
        Me.buPlu0 = New System.Windows.Forms.Button()
        Me.buSID = New System.Windows.Forms.Button()
        Me.iFSpec = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.bu9 = New System.Windows.Forms.Button()
        Me.bu8 = New System.Windows.Forms.Button()
        Me.bu7 = New System.Windows.Forms.Button()
        Me.bu6 = New System.Windows.Forms.Button()
        Me.bu5 = New System.Windows.Forms.Button()
        Me.bu14 = New System.Windows.Forms.Button()
        Me.bu13 = New System.Windows.Forms.Button()
        Me.bu12 = New System.Windows.Forms.Button()
        Me.bu11 = New System.Windows.Forms.Button()
        Me.bu10 = New System.Windows.Forms.Button()
        Me.bu17 = New System.Windows.Forms.Button()
        Me.bu16 = New System.Windows.Forms.Button()
        Me.bu15 = New System.Windows.Forms.Button()
        Me.buSide = New System.Windows.Forms.Button()
        Me.panShips = New System.Windows.Forms.Panel()
        Me.buS5 = New System.Windows.Forms.Button()
        Me.buS4 = New System.Windows.Forms.Button()
        Me.buS3 = New System.Windows.Forms.Button()
        Me.buS2 = New System.Windows.Forms.Button()
        Me.buS1 = New System.Windows.Forms.Button()
        Me.buS0 = New System.Windows.Forms.Button()
        Me.iInfo = New System.Windows.Forms.PictureBox()
        Me.lBuS = New System.Windows.Forms.Label()
        Me.chkHelp = New System.Windows.Forms.CheckBox()
        Me.sBar0 = New System.Windows.Forms.HScrollBar()
        Me.sBar1 = New System.Windows.Forms.HScrollBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.iJin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iJD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iSJBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iAJBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iDFace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panShips.SuspendLayout()
        CType(Me.iInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iJin
        '
        Me.iJin.BackColor = System.Drawing.Color.Black
        Me.iJin.BackgroundImage = CType(resources.GetObject("iJin.BackgroundImage"), System.Drawing.Image)
        Me.iJin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iJin.Location = New System.Drawing.Point(14, 42)
        Me.iJin.Name = "iJin"
        Me.iJin.Size = New System.Drawing.Size(295, 295)
        Me.iJin.TabIndex = 0
        Me.iJin.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(12, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(299, 299)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'lNo
        '
        Me.lNo.BackColor = System.Drawing.Color.White
        Me.lNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lNo.Location = New System.Drawing.Point(14, 645)
        Me.lNo.Name = "lNo"
        Me.lNo.Size = New System.Drawing.Size(47, 18)
        Me.lNo.TabIndex = 4
        Me.lNo.Text = "00"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Location = New System.Drawing.Point(69, 631)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(37, 22)
        Me.Button1.TabIndex = 6
        Me.Button1.TabStop = False
        Me.Button1.Text = "▲"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.Location = New System.Drawing.Point(69, 659)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(37, 22)
        Me.Button2.TabIndex = 7
        Me.Button2.TabStop = False
        Me.Button2.Text = "▼"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.Location = New System.Drawing.Point(852, 568)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(128, 22)
        Me.Button3.TabIndex = 8
        Me.Button3.TabStop = False
        Me.Button3.Text = "陣形保存"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtJName
        '
        Me.txtJName.Enabled = False
        Me.txtJName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJName.Location = New System.Drawing.Point(744, 632)
        Me.txtJName.Name = "txtJName"
        Me.txtJName.Size = New System.Drawing.Size(235, 20)
        Me.txtJName.TabIndex = 9
        Me.txtJName.TabStop = False
        '
        'l1
        '
        Me.l1.AutoSize = True
        Me.l1.ForeColor = System.Drawing.Color.White
        Me.l1.Location = New System.Drawing.Point(656, 446)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(21, 13)
        Me.l1.TabIndex = 10
        Me.l1.Text = "L1"
        Me.l1.Visible = False
        '
        'iJD
        '
        Me.iJD.BackColor = System.Drawing.Color.Black
        Me.iJD.BackgroundImage = CType(resources.GetObject("iJD.BackgroundImage"), System.Drawing.Image)
        Me.iJD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iJD.Location = New System.Drawing.Point(-190, -190)
        Me.iJD.Name = "iJD"
        Me.iJD.Size = New System.Drawing.Size(200, 200)
        Me.iJD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iJD.TabIndex = 11
        Me.iJD.TabStop = False
        Me.iJD.Visible = False
        '
        'lHosei
        '
        Me.lHosei.BackColor = System.Drawing.Color.Transparent
        Me.lHosei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lHosei.ForeColor = System.Drawing.Color.White
        Me.lHosei.Location = New System.Drawing.Point(12, 341)
        Me.lHosei.Name = "lHosei"
        Me.lHosei.Size = New System.Drawing.Size(299, 16)
        Me.lHosei.TabIndex = 12
        Me.lHosei.Text = "機動　攻撃　防御 艦種パネル33,1"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button4.Location = New System.Drawing.Point(716, 659)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(128, 22)
        Me.Button4.TabIndex = 13
        Me.Button4.TabStop = False
        Me.Button4.Text = "陣形補正再読込"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'iSJBook
        '
        Me.iSJBook.BackgroundImage = CType(resources.GetObject("iSJBook.BackgroundImage"), System.Drawing.Image)
        Me.iSJBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iSJBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iSJBook.Location = New System.Drawing.Point(12, 377)
        Me.iSJBook.Name = "iSJBook"
        Me.iSJBook.Size = New System.Drawing.Size(299, 59)
        Me.iSJBook.TabIndex = 14
        Me.iSJBook.TabStop = False
        '
        'iAJBook
        '
        Me.iAJBook.BackgroundImage = CType(resources.GetObject("iAJBook.BackgroundImage"), System.Drawing.Image)
        Me.iAJBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iAJBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iAJBook.Location = New System.Drawing.Point(12, 478)
        Me.iAJBook.Name = "iAJBook"
        Me.iAJBook.Size = New System.Drawing.Size(299, 82)
        Me.iAJBook.TabIndex = 15
        Me.iAJBook.TabStop = False
        '
        'cmbSJ
        '
        Me.cmbSJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSJ.FormattingEnabled = True
        Me.cmbSJ.Location = New System.Drawing.Point(113, 631)
        Me.cmbSJ.MaxDropDownItems = 20
        Me.cmbSJ.Name = "cmbSJ"
        Me.cmbSJ.Size = New System.Drawing.Size(172, 21)
        Me.cmbSJ.TabIndex = 16
        Me.cmbSJ.TabStop = False
        '
        'cmbAJ
        '
        Me.cmbAJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAJ.FormattingEnabled = True
        Me.cmbAJ.Location = New System.Drawing.Point(113, 659)
        Me.cmbAJ.MaxDropDownItems = 20
        Me.cmbAJ.Name = "cmbAJ"
        Me.cmbAJ.Size = New System.Drawing.Size(172, 21)
        Me.cmbAJ.TabIndex = 17
        Me.cmbAJ.TabStop = False
        '
        'iMD
        '
        Me.iMD.BackgroundImage = CType(resources.GetObject("iMD.BackgroundImage"), System.Drawing.Image)
        Me.iMD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iMD.Location = New System.Drawing.Point(289, 631)
        Me.iMD.Margin = New System.Windows.Forms.Padding(0)
        Me.iMD.Name = "iMD"
        Me.iMD.Size = New System.Drawing.Size(51, 48)
        Me.iMD.TabIndex = 18
        Me.iMD.TabStop = False
        '
        'JD
        '
        Me.JD.BackColor = System.Drawing.Color.Black
        Me.JD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.JD.Image = CType(resources.GetObject("JD.Image"), System.Drawing.Image)
        Me.JD.Location = New System.Drawing.Point(23, 11)
        Me.JD.Name = "JD"
        Me.JD.Size = New System.Drawing.Size(6, 5)
        Me.JD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.JD.TabIndex = jMax
        Me.JD.TabStop = False
        Me.JD.Visible = False
        '
        'l2
        '
        Me.l2.AutoSize = True
        Me.l2.ForeColor = System.Drawing.Color.White
        Me.l2.Location = New System.Drawing.Point(656, 468)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(21, 13)
        Me.l2.TabIndex = 20
        Me.l2.Text = "L2"
        Me.l2.Visible = False
        '
        'iFace0
        '
        Me.iFace0.BackColor = System.Drawing.Color.Transparent
        Me.iFace0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iFace0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace0.Location = New System.Drawing.Point(491, 92)
        Me.iFace0.Name = "iFace0"
        Me.iFace0.Size = New System.Drawing.Size(77, 97)
        Me.iFace0.TabIndex = 21
        Me.iFace0.TabStop = False
        Me.iFace0.Tag = "0"
        '
        'lN0
        '
        Me.lN0.BackColor = System.Drawing.Color.Transparent
        Me.lN0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN0.ForeColor = System.Drawing.Color.White
        Me.lN0.Location = New System.Drawing.Point(447, 61)
        Me.lN0.Name = "lN0"
        Me.lN0.Size = New System.Drawing.Size(175, 28)
        Me.lN0.TabIndex = 22
        Me.lN0.Tag = "0"
        Me.lN0.Text = "第1艦隊 司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ローエングラム８９０上級大将"
        Me.lN0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bu4
        '
        Me.bu4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu4.ForeColor = System.Drawing.Color.Black
        Me.bu4.Location = New System.Drawing.Point(417, 38)
        Me.bu4.Margin = New System.Windows.Forms.Padding(0)
        Me.bu4.Name = "bu4"
        Me.bu4.Size = New System.Drawing.Size(25, 23)
        Me.bu4.TabIndex = 61
        Me.bu4.TabStop = False
        Me.bu4.Tag = "4"
        Me.bu4.Text = "5"
        Me.bu4.UseVisualStyleBackColor = False
        '
        'bu3
        '
        Me.bu3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu3.ForeColor = System.Drawing.Color.Black
        Me.bu3.Location = New System.Drawing.Point(392, 42)
        Me.bu3.Margin = New System.Windows.Forms.Padding(0)
        Me.bu3.Name = "bu3"
        Me.bu3.Size = New System.Drawing.Size(25, 23)
        Me.bu3.TabIndex = 60
        Me.bu3.TabStop = False
        Me.bu3.Tag = "3"
        Me.bu3.Text = "4"
        Me.bu3.UseVisualStyleBackColor = False
        '
        'bu2
        '
        Me.bu2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu2.ForeColor = System.Drawing.Color.Black
        Me.bu2.Location = New System.Drawing.Point(367, 50)
        Me.bu2.Margin = New System.Windows.Forms.Padding(0)
        Me.bu2.Name = "bu2"
        Me.bu2.Size = New System.Drawing.Size(25, 23)
        Me.bu2.TabIndex = 59
        Me.bu2.TabStop = False
        Me.bu2.Tag = "2"
        Me.bu2.Text = "3"
        Me.bu2.UseVisualStyleBackColor = False
        '
        'bu1
        '
        Me.bu1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu1.ForeColor = System.Drawing.Color.Black
        Me.bu1.Location = New System.Drawing.Point(342, 62)
        Me.bu1.Margin = New System.Windows.Forms.Padding(0)
        Me.bu1.Name = "bu1"
        Me.bu1.Size = New System.Drawing.Size(25, 23)
        Me.bu1.TabIndex = 58
        Me.bu1.TabStop = False
        Me.bu1.Tag = "1"
        Me.bu1.Text = "2"
        Me.bu1.UseVisualStyleBackColor = False
        '
        'bu0
        '
        Me.bu0.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu0.ForeColor = System.Drawing.Color.Black
        Me.bu0.Location = New System.Drawing.Point(317, 76)
        Me.bu0.Margin = New System.Windows.Forms.Padding(0)
        Me.bu0.Name = "bu0"
        Me.bu0.Size = New System.Drawing.Size(25, 23)
        Me.bu0.TabIndex = 57
        Me.bu0.TabStop = False
        Me.bu0.Tag = "0"
        Me.bu0.Text = "1"
        Me.bu0.UseVisualStyleBackColor = False
        '
        'lN5
        '
        Me.lN5.BackColor = System.Drawing.Color.Transparent
        Me.lN5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN5.ForeColor = System.Drawing.Color.White
        Me.lN5.Location = New System.Drawing.Point(318, 310)
        Me.lN5.Name = "lN5"
        Me.lN5.Size = New System.Drawing.Size(175, 28)
        Me.lN5.TabIndex = 71
        Me.lN5.Tag = "5"
        Me.lN5.Text = "第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オーベルシュタイン０上級大将"
        Me.lN5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lN4
        '
        Me.lN4.BackColor = System.Drawing.Color.Transparent
        Me.lN4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN4.ForeColor = System.Drawing.Color.White
        Me.lN4.Location = New System.Drawing.Point(561, 308)
        Me.lN4.Name = "lN4"
        Me.lN4.Size = New System.Drawing.Size(175, 28)
        Me.lN4.TabIndex = 70
        Me.lN4.Tag = "4"
        Me.lN4.Text = "第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オーベルシュタイン０上級大将"
        '
        'iFace5
        '
        Me.iFace5.BackColor = System.Drawing.Color.Transparent
        Me.iFace5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace5.Location = New System.Drawing.Point(447, 254)
        Me.iFace5.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace5.Name = "iFace5"
        Me.iFace5.Size = New System.Drawing.Size(46, 58)
        Me.iFace5.TabIndex = 69
        Me.iFace5.TabStop = False
        Me.iFace5.Tag = "5"
        '
        'iFace4
        '
        Me.iFace4.BackColor = System.Drawing.Color.Transparent
        Me.iFace4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace4.Location = New System.Drawing.Point(561, 254)
        Me.iFace4.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace4.Name = "iFace4"
        Me.iFace4.Size = New System.Drawing.Size(46, 58)
        Me.iFace4.TabIndex = 68
        Me.iFace4.TabStop = False
        Me.iFace4.Tag = "4"
        '
        'lN3
        '
        Me.lN3.BackColor = System.Drawing.Color.Transparent
        Me.lN3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN3.ForeColor = System.Drawing.Color.White
        Me.lN3.Location = New System.Drawing.Point(440, 217)
        Me.lN3.Name = "lN3"
        Me.lN3.Size = New System.Drawing.Size(175, 28)
        Me.lN3.TabIndex = 67
        Me.lN3.Tag = "3"
        Me.lN3.Text = "第１艦隊　参謀長" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オーベルシュタイン０上級大将" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lN3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lN2
        '
        Me.lN2.BackColor = System.Drawing.Color.Transparent
        Me.lN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN2.ForeColor = System.Drawing.Color.White
        Me.lN2.Location = New System.Drawing.Point(321, 109)
        Me.lN2.Name = "lN2"
        Me.lN2.Size = New System.Drawing.Size(166, 28)
        Me.lN2.TabIndex = 66
        Me.lN2.Tag = "2"
        Me.lN2.Text = "第１艦隊　第２副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ファーレンハイト９０上級大将" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lN2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lN1
        '
        Me.lN1.BackColor = System.Drawing.Color.Transparent
        Me.lN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lN1.ForeColor = System.Drawing.Color.White
        Me.lN1.Location = New System.Drawing.Point(571, 109)
        Me.lN1.Name = "lN1"
        Me.lN1.Size = New System.Drawing.Size(166, 28)
        Me.lN1.TabIndex = 65
        Me.lN1.Tag = "1"
        Me.lN1.Text = "第１艦隊　第１副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "フォン・メルカッツ０上級大将"
        '
        'iFace1
        '
        Me.iFace1.BackColor = System.Drawing.Color.Transparent
        Me.iFace1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace1.Location = New System.Drawing.Point(571, 138)
        Me.iFace1.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace1.Name = "iFace1"
        Me.iFace1.Size = New System.Drawing.Size(60, 76)
        Me.iFace1.TabIndex = 62
        Me.iFace1.TabStop = False
        Me.iFace1.Tag = "1"
        '
        'iFace2
        '
        Me.iFace2.BackColor = System.Drawing.Color.Transparent
        Me.iFace2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace2.Location = New System.Drawing.Point(427, 138)
        Me.iFace2.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace2.Name = "iFace2"
        Me.iFace2.Size = New System.Drawing.Size(60, 76)
        Me.iFace2.TabIndex = 63
        Me.iFace2.TabStop = False
        Me.iFace2.Tag = "2"
        '
        'iFace3
        '
        Me.iFace3.BackColor = System.Drawing.Color.Transparent
        Me.iFace3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace3.Location = New System.Drawing.Point(497, 245)
        Me.iFace3.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace3.Name = "iFace3"
        Me.iFace3.Size = New System.Drawing.Size(60, 76)
        Me.iFace3.TabIndex = 64
        Me.iFace3.TabStop = False
        Me.iFace3.Tag = "3"
        '
        'iDFace
        '
        Me.iDFace.BackgroundImage = CType(resources.GetObject("iDFace.BackgroundImage"), System.Drawing.Image)
        Me.iDFace.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iDFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iDFace.Location = New System.Drawing.Point(353, 631)
        Me.iDFace.Margin = New System.Windows.Forms.Padding(0)
        Me.iDFace.Name = "iDFace"
        Me.iDFace.Size = New System.Drawing.Size(87, 103)
        Me.iDFace.TabIndex = 72
        Me.iDFace.TabStop = False
        Me.iDFace.Tag = ""
        '
        'buOk
        '
        Me.buOk.BackColor = System.Drawing.Color.Pink
        Me.buOk.Location = New System.Drawing.Point(773, 283)
        Me.buOk.Name = "buOk"
        Me.buOk.Size = New System.Drawing.Size(58, 54)
        Me.buOk.TabIndex = 73
        Me.buOk.TabStop = False
        Me.buOk.Text = "決定"
        Me.buOk.UseVisualStyleBackColor = False
        '
        'lFlHosei
        '
        Me.lFlHosei.BackColor = System.Drawing.Color.Transparent
        Me.lFlHosei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lFlHosei.ForeColor = System.Drawing.Color.White
        Me.lFlHosei.Location = New System.Drawing.Point(317, 446)
        Me.lFlHosei.Name = "lFlHosei"
        Me.lFlHosei.Size = New System.Drawing.Size(331, 55)
        Me.lFlHosei.TabIndex = 74
        Me.lFlHosei.Tag = "5"
        Me.lFlHosei.Text = "統率　運営　情報　機動　攻撃　防御" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lAbi5
        '
        Me.lAbi5.BackColor = System.Drawing.Color.Transparent
        Me.lAbi5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi5.ForeColor = System.Drawing.Color.White
        Me.lAbi5.Location = New System.Drawing.Point(395, 281)
        Me.lAbi5.Name = "lAbi5"
        Me.lAbi5.Size = New System.Drawing.Size(48, 28)
        Me.lAbi5.TabIndex = 80
        Me.lAbi5.Tag = "5"
        Me.lAbi5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lAbi4
        '
        Me.lAbi4.BackColor = System.Drawing.Color.Transparent
        Me.lAbi4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi4.ForeColor = System.Drawing.Color.White
        Me.lAbi4.Location = New System.Drawing.Point(610, 273)
        Me.lAbi4.Name = "lAbi4"
        Me.lAbi4.Size = New System.Drawing.Size(48, 28)
        Me.lAbi4.TabIndex = 79
        Me.lAbi4.Tag = "4"
        Me.lAbi4.Text = "運営"
        Me.lAbi4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lAbi3
        '
        Me.lAbi3.BackColor = System.Drawing.Color.Transparent
        Me.lAbi3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi3.ForeColor = System.Drawing.Color.White
        Me.lAbi3.Location = New System.Drawing.Point(614, 217)
        Me.lAbi3.Name = "lAbi3"
        Me.lAbi3.Size = New System.Drawing.Size(98, 28)
        Me.lAbi3.TabIndex = 78
        Me.lAbi3.Tag = "3"
        Me.lAbi3.Text = "運営 情報"
        '
        'lAbi2
        '
        Me.lAbi2.BackColor = System.Drawing.Color.Transparent
        Me.lAbi2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi2.ForeColor = System.Drawing.Color.White
        Me.lAbi2.Location = New System.Drawing.Point(321, 138)
        Me.lAbi2.Name = "lAbi2"
        Me.lAbi2.Size = New System.Drawing.Size(106, 28)
        Me.lAbi2.TabIndex = 77
        Me.lAbi2.Tag = "2"
        Me.lAbi2.Text = "機動 攻撃 防御"
        Me.lAbi2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lAbi1
        '
        Me.lAbi1.BackColor = System.Drawing.Color.Transparent
        Me.lAbi1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi1.ForeColor = System.Drawing.Color.White
        Me.lAbi1.Location = New System.Drawing.Point(631, 138)
        Me.lAbi1.Name = "lAbi1"
        Me.lAbi1.Size = New System.Drawing.Size(106, 28)
        Me.lAbi1.TabIndex = 76
        Me.lAbi1.Tag = "1"
        Me.lAbi1.Text = "機動 攻撃 防御"
        '
        'lAbi0
        '
        Me.lAbi0.BackColor = System.Drawing.Color.Transparent
        Me.lAbi0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbi0.ForeColor = System.Drawing.Color.White
        Me.lAbi0.Location = New System.Drawing.Point(621, 61)
        Me.lAbi0.Name = "lAbi0"
        Me.lAbi0.Size = New System.Drawing.Size(203, 28)
        Me.lAbi0.TabIndex = 75
        Me.lAbi0.Tag = "0"
        Me.lAbi0.Text = "統率 運営 情報 機動 攻撃 防御"
        '
        'lpName
        '
        Me.lpName.AutoSize = True
        Me.lpName.BackColor = System.Drawing.Color.SeaShell
        Me.lpName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lpName.ForeColor = System.Drawing.Color.Black
        Me.lpName.Location = New System.Drawing.Point(317, 244)
        Me.lpName.Name = "lpName"
        Me.lpName.Size = New System.Drawing.Size(161, 12)
        Me.lpName.TabIndex = 81
        Me.lpName.Text = "No0 ジュピター：ドラゴニア"
        Me.lpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lFPow
        '
        Me.lFPow.BackColor = System.Drawing.Color.Transparent
        Me.lFPow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lFPow.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFPow.ForeColor = System.Drawing.Color.White
        Me.lFPow.Location = New System.Drawing.Point(318, 341)
        Me.lFPow.Name = "lFPow"
        Me.lFPow.Size = New System.Drawing.Size(505, 94)
        Me.lFPow.TabIndex = 82
        Me.lFPow.Tag = "5"
        Me.lFPow.Text = "艦艇数　8000隻" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戦艦1000隻　巡航艦2000隻　駆逐艦4000隻" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出撃要員　1万8000名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出撃費用　250億RM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "機動力　150～260　攻撃力　100～300　防御力　100～150"
        '
        'buAtcReset
        '
        Me.buAtcReset.BackColor = System.Drawing.Color.Transparent
        Me.buAtcReset.BackgroundImage = CType(resources.GetObject("buAtcReset.BackgroundImage"), System.Drawing.Image)
        Me.buAtcReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.buAtcReset.ForeColor = System.Drawing.Color.Black
        Me.buAtcReset.Location = New System.Drawing.Point(276, 13)
        Me.buAtcReset.Name = "buAtcReset"
        Me.buAtcReset.Size = New System.Drawing.Size(35, 24)
        Me.buAtcReset.TabIndex = 150
        Me.buAtcReset.TabStop = False
        Me.buAtcReset.UseVisualStyleBackColor = False
        '
        'buPlu1
        '
        Me.buPlu1.BackColor = System.Drawing.Color.Transparent
        Me.buPlu1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.buPlu1.ForeColor = System.Drawing.Color.DarkGray
        Me.buPlu1.Location = New System.Drawing.Point(192, 13)
        Me.buPlu1.Name = "buPlu1"
        Me.buPlu1.Size = New System.Drawing.Size(35, 24)
        Me.buPlu1.TabIndex = 151
        Me.buPlu1.TabStop = False
        Me.buPlu1.Text = "増"
        Me.buPlu1.UseVisualStyleBackColor = False
        '
        'buPlu0
        '
        Me.buPlu0.BackColor = System.Drawing.Color.Transparent
        Me.buPlu0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.buPlu0.ForeColor = System.Drawing.Color.DarkGray
        Me.buPlu0.Location = New System.Drawing.Point(150, 13)
        Me.buPlu0.Name = "buPlu0"
        Me.buPlu0.Size = New System.Drawing.Size(35, 24)
        Me.buPlu0.TabIndex = 154
        Me.buPlu0.TabStop = False
        Me.buPlu0.Text = "減"
        Me.buPlu0.UseVisualStyleBackColor = False
        '
        'buSID
        '
        Me.buSID.BackColor = System.Drawing.Color.Transparent
        Me.buSID.BackgroundImage = CType(resources.GetObject("buSID.BackgroundImage"), System.Drawing.Image)
        Me.buSID.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buSID.ForeColor = System.Drawing.Color.White
        Me.buSID.Location = New System.Drawing.Point(36, 4)
        Me.buSID.Name = "buSID"
        Me.buSID.Size = New System.Drawing.Size(30, 33)
        Me.buSID.TabIndex = 155
        Me.buSID.TabStop = False
        Me.buSID.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.buSID.UseVisualStyleBackColor = False
        '
        'iFSpec
        '
        Me.iFSpec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFSpec.Location = New System.Drawing.Point(719, 438)
        Me.iFSpec.Name = "iFSpec"
        Me.iFSpec.Size = New System.Drawing.Size(104, 97)
        Me.iFSpec.TabIndex = 156
        Me.iFSpec.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(784, 443)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 157
        Me.Label1.Text = "機動"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(785, 519)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 158
        Me.Label2.Text = "近攻"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(722, 519)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 159
        Me.Label3.Text = "遠攻"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Aqua
        Me.Label4.Location = New System.Drawing.Point(722, 443)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "防御"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bu9
        '
        Me.bu9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu9.ForeColor = System.Drawing.Color.Black
        Me.bu9.Location = New System.Drawing.Point(542, 24)
        Me.bu9.Margin = New System.Windows.Forms.Padding(0)
        Me.bu9.Name = "bu9"
        Me.bu9.Size = New System.Drawing.Size(25, 23)
        Me.bu9.TabIndex = 165
        Me.bu9.TabStop = False
        Me.bu9.Tag = "4"
        Me.bu9.Text = "10"
        Me.bu9.UseVisualStyleBackColor = False
        '
        'bu8
        '
        Me.bu8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu8.ForeColor = System.Drawing.Color.Black
        Me.bu8.Location = New System.Drawing.Point(517, 27)
        Me.bu8.Margin = New System.Windows.Forms.Padding(0)
        Me.bu8.Name = "bu8"
        Me.bu8.Size = New System.Drawing.Size(25, 23)
        Me.bu8.TabIndex = 164
        Me.bu8.TabStop = False
        Me.bu8.Tag = "3"
        Me.bu8.Text = "9"
        Me.bu8.UseVisualStyleBackColor = False
        '
        'bu7
        '
        Me.bu7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu7.ForeColor = System.Drawing.Color.Black
        Me.bu7.Location = New System.Drawing.Point(492, 30)
        Me.bu7.Margin = New System.Windows.Forms.Padding(0)
        Me.bu7.Name = "bu7"
        Me.bu7.Size = New System.Drawing.Size(25, 23)
        Me.bu7.TabIndex = 163
        Me.bu7.TabStop = False
        Me.bu7.Tag = "2"
        Me.bu7.Text = "8"
        Me.bu7.UseVisualStyleBackColor = False
        '
        'bu6
        '
        Me.bu6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu6.ForeColor = System.Drawing.Color.Black
        Me.bu6.Location = New System.Drawing.Point(467, 33)
        Me.bu6.Margin = New System.Windows.Forms.Padding(0)
        Me.bu6.Name = "bu6"
        Me.bu6.Size = New System.Drawing.Size(25, 23)
        Me.bu6.TabIndex = 162
        Me.bu6.TabStop = False
        Me.bu6.Tag = "1"
        Me.bu6.Text = "7"
        Me.bu6.UseVisualStyleBackColor = False
        '
        'bu5
        '
        Me.bu5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu5.ForeColor = System.Drawing.Color.Black
        Me.bu5.Location = New System.Drawing.Point(442, 34)
        Me.bu5.Margin = New System.Windows.Forms.Padding(0)
        Me.bu5.Name = "bu5"
        Me.bu5.Size = New System.Drawing.Size(25, 23)
        Me.bu5.TabIndex = 161
        Me.bu5.TabStop = False
        Me.bu5.Tag = "0"
        Me.bu5.Text = "6"
        Me.bu5.UseVisualStyleBackColor = False
        '
        'bu14
        '
        Me.bu14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu14.ForeColor = System.Drawing.Color.Black
        Me.bu14.Location = New System.Drawing.Point(667, 15)
        Me.bu14.Margin = New System.Windows.Forms.Padding(0)
        Me.bu14.Name = "bu14"
        Me.bu14.Size = New System.Drawing.Size(25, 23)
        Me.bu14.TabIndex = 170
        Me.bu14.TabStop = False
        Me.bu14.Tag = "4"
        Me.bu14.Text = "15"
        Me.bu14.UseVisualStyleBackColor = False
        '
        'bu13
        '
        Me.bu13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu13.ForeColor = System.Drawing.Color.Black
        Me.bu13.Location = New System.Drawing.Point(642, 18)
        Me.bu13.Margin = New System.Windows.Forms.Padding(0)
        Me.bu13.Name = "bu13"
        Me.bu13.Size = New System.Drawing.Size(25, 23)
        Me.bu13.TabIndex = 169
        Me.bu13.TabStop = False
        Me.bu13.Tag = "3"
        Me.bu13.Text = "14"
        Me.bu13.UseVisualStyleBackColor = False
        '
        'bu12
        '
        Me.bu12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu12.ForeColor = System.Drawing.Color.Black
        Me.bu12.Location = New System.Drawing.Point(617, 20)
        Me.bu12.Margin = New System.Windows.Forms.Padding(0)
        Me.bu12.Name = "bu12"
        Me.bu12.Size = New System.Drawing.Size(25, 23)
        Me.bu12.TabIndex = 168
        Me.bu12.TabStop = False
        Me.bu12.Tag = "2"
        Me.bu12.Text = "13"
        Me.bu12.UseVisualStyleBackColor = False
        '
        'bu11
        '
        Me.bu11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu11.ForeColor = System.Drawing.Color.Black
        Me.bu11.Location = New System.Drawing.Point(592, 21)
        Me.bu11.Margin = New System.Windows.Forms.Padding(0)
        Me.bu11.Name = "bu11"
        Me.bu11.Size = New System.Drawing.Size(25, 23)
        Me.bu11.TabIndex = 167
        Me.bu11.TabStop = False
        Me.bu11.Tag = "1"
        Me.bu11.Text = "12"
        Me.bu11.UseVisualStyleBackColor = False
        '
        'bu10
        '
        Me.bu10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu10.ForeColor = System.Drawing.Color.Black
        Me.bu10.Location = New System.Drawing.Point(567, 22)
        Me.bu10.Margin = New System.Windows.Forms.Padding(0)
        Me.bu10.Name = "bu10"
        Me.bu10.Size = New System.Drawing.Size(25, 23)
        Me.bu10.TabIndex = 166
        Me.bu10.TabStop = False
        Me.bu10.Tag = "0"
        Me.bu10.Text = "11"
        Me.bu10.UseVisualStyleBackColor = False
        '
        'bu17
        '
        Me.bu17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu17.ForeColor = System.Drawing.Color.Black
        Me.bu17.Location = New System.Drawing.Point(742, 4)
        Me.bu17.Margin = New System.Windows.Forms.Padding(0)
        Me.bu17.Name = "bu17"
        Me.bu17.Size = New System.Drawing.Size(25, 23)
        Me.bu17.TabIndex = 173
        Me.bu17.TabStop = False
        Me.bu17.Tag = "2"
        Me.bu17.Text = "18"
        Me.bu17.UseVisualStyleBackColor = False
        '
        'bu16
        '
        Me.bu16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu16.ForeColor = System.Drawing.Color.Black
        Me.bu16.Location = New System.Drawing.Point(717, 9)
        Me.bu16.Margin = New System.Windows.Forms.Padding(0)
        Me.bu16.Name = "bu16"
        Me.bu16.Size = New System.Drawing.Size(25, 23)
        Me.bu16.TabIndex = 172
        Me.bu16.TabStop = False
        Me.bu16.Tag = "1"
        Me.bu16.Text = "17"
        Me.bu16.UseVisualStyleBackColor = False
        '
        'bu15
        '
        Me.bu15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu15.ForeColor = System.Drawing.Color.Black
        Me.bu15.Location = New System.Drawing.Point(692, 13)
        Me.bu15.Margin = New System.Windows.Forms.Padding(0)
        Me.bu15.Name = "bu15"
        Me.bu15.Size = New System.Drawing.Size(25, 23)
        Me.bu15.TabIndex = 171
        Me.bu15.TabStop = False
        Me.bu15.Tag = "0"
        Me.bu15.Text = "16"
        Me.bu15.UseVisualStyleBackColor = False
        '
        'buSide
        '
        Me.buSide.BackColor = System.Drawing.Color.Transparent
        Me.buSide.BackgroundImage = CType(resources.GetObject("buSide.BackgroundImage"), System.Drawing.Image)
        Me.buSide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buSide.Location = New System.Drawing.Point(317, 4)
        Me.buSide.Name = "buSide"
        Me.buSide.Size = New System.Drawing.Size(50, 40)
        Me.buSide.TabIndex = 175
        Me.buSide.TabStop = False
        Me.buSide.UseVisualStyleBackColor = False
        '
        'panShips
        '
        Me.panShips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panShips.Controls.Add(Me.buS5)
        Me.panShips.Controls.Add(Me.buS4)
        Me.panShips.Controls.Add(Me.buS3)
        Me.panShips.Controls.Add(Me.buS2)
        Me.panShips.Controls.Add(Me.buS1)
        Me.panShips.Controls.Add(Me.buS0)
        Me.panShips.Location = New System.Drawing.Point(32, 2)
        Me.panShips.Name = "panShips"
        Me.panShips.Size = New System.Drawing.Size(78, 208)
        Me.panShips.TabIndex = 176
        Me.panShips.Visible = False
        '
        'buS5
        '
        Me.buS5.BackColor = System.Drawing.Color.Transparent
        Me.buS5.BackgroundImage = CType(resources.GetObject("buS5.BackgroundImage"), System.Drawing.Image)
        Me.buS5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS5.ForeColor = System.Drawing.Color.DarkGray
        Me.buS5.Location = New System.Drawing.Point(3, 171)
        Me.buS5.Name = "buS5"
        Me.buS5.Size = New System.Drawing.Size(30, 33)
        Me.buS5.TabIndex = 161
        Me.buS5.TabStop = False
        Me.buS5.UseVisualStyleBackColor = False
        '
        'buS4
        '
        Me.buS4.BackColor = System.Drawing.Color.Transparent
        Me.buS4.BackgroundImage = CType(resources.GetObject("buS4.BackgroundImage"), System.Drawing.Image)
        Me.buS4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS4.ForeColor = System.Drawing.Color.DarkGray
        Me.buS4.Location = New System.Drawing.Point(3, 137)
        Me.buS4.Name = "buS4"
        Me.buS4.Size = New System.Drawing.Size(30, 33)
        Me.buS4.TabIndex = 160
        Me.buS4.TabStop = False
        Me.buS4.UseVisualStyleBackColor = False
        '
        'buS3
        '
        Me.buS3.BackColor = System.Drawing.Color.Transparent
        Me.buS3.BackgroundImage = CType(resources.GetObject("buS3.BackgroundImage"), System.Drawing.Image)
        Me.buS3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS3.ForeColor = System.Drawing.Color.DarkGray
        Me.buS3.Location = New System.Drawing.Point(3, 103)
        Me.buS3.Name = "buS3"
        Me.buS3.Size = New System.Drawing.Size(30, 33)
        Me.buS3.TabIndex = 159
        Me.buS3.TabStop = False
        Me.buS3.UseVisualStyleBackColor = False
        '
        'buS2
        '
        Me.buS2.BackColor = System.Drawing.Color.Transparent
        Me.buS2.BackgroundImage = CType(resources.GetObject("buS2.BackgroundImage"), System.Drawing.Image)
        Me.buS2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS2.ForeColor = System.Drawing.Color.DarkGray
        Me.buS2.Location = New System.Drawing.Point(3, 69)
        Me.buS2.Name = "buS2"
        Me.buS2.Size = New System.Drawing.Size(30, 33)
        Me.buS2.TabIndex = 158
        Me.buS2.TabStop = False
        Me.buS2.UseVisualStyleBackColor = False
        '
        'buS1
        '
        Me.buS1.BackColor = System.Drawing.Color.Transparent
        Me.buS1.BackgroundImage = CType(resources.GetObject("buS1.BackgroundImage"), System.Drawing.Image)
        Me.buS1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS1.ForeColor = System.Drawing.Color.DarkGray
        Me.buS1.Location = New System.Drawing.Point(3, 35)
        Me.buS1.Name = "buS1"
        Me.buS1.Size = New System.Drawing.Size(30, 33)
        Me.buS1.TabIndex = 157
        Me.buS1.TabStop = False
        Me.buS1.UseVisualStyleBackColor = False
        '
        'buS0
        '
        Me.buS0.BackColor = System.Drawing.Color.Transparent
        Me.buS0.BackgroundImage = CType(resources.GetObject("buS0.BackgroundImage"), System.Drawing.Image)
        Me.buS0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buS0.ForeColor = System.Drawing.Color.DarkGray
        Me.buS0.Location = New System.Drawing.Point(3, 1)
        Me.buS0.Name = "buS0"
        Me.buS0.Size = New System.Drawing.Size(30, 33)
        Me.buS0.TabIndex = 156
        Me.buS0.TabStop = False
        Me.buS0.UseVisualStyleBackColor = False
        '
        'iInfo
        '
        Me.iInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.iInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iInfo.Location = New System.Drawing.Point(317, 223)
        Me.iInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.iInfo.Name = "iInfo"
        Me.iInfo.Size = New System.Drawing.Size(100, 12)
        Me.iInfo.TabIndex = 177
        Me.iInfo.TabStop = False
        Me.iInfo.Tag = "5"
        '
        'lBuS
        '
        Me.lBuS.BackColor = System.Drawing.Color.Transparent
        Me.lBuS.ForeColor = System.Drawing.Color.White
        Me.lBuS.Location = New System.Drawing.Point(77, 4)
        Me.lBuS.Name = "lBuS"
        Me.lBuS.Size = New System.Drawing.Size(34, 32)
        Me.lBuS.TabIndex = 178
        Me.lBuS.Tag = "2"
        Me.lBuS.Text = "0"
        Me.lBuS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkHelp
        '
        Me.chkHelp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHelp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkHelp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkHelp.ForeColor = System.Drawing.Color.Black
        Me.chkHelp.Location = New System.Drawing.Point(804, 4)
        Me.chkHelp.Name = "chkHelp"
        Me.chkHelp.Size = New System.Drawing.Size(27, 21)
        Me.chkHelp.TabIndex = 184
        Me.chkHelp.TabStop = False
        Me.chkHelp.Text = "?"
        Me.chkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHelp.UseVisualStyleBackColor = False
        '
        'sBar0
        '
        Me.sBar0.LargeChange = 1
        Me.sBar0.Location = New System.Drawing.Point(12, 437)
        Me.sBar0.Name = "sBar0"
        Me.sBar0.Size = New System.Drawing.Size(299, 18)
        Me.sBar0.TabIndex = 185
        '
        'sBar1
        '
        Me.sBar1.LargeChange = 1
        Me.sBar1.Location = New System.Drawing.Point(12, 561)
        Me.sBar1.Name = "sBar1"
        Me.sBar1.Size = New System.Drawing.Size(299, 18)
        Me.sBar1.TabIndex = 186
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(13, 358)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 18)
        Me.Label5.TabIndex = 187
        Me.Label5.Tag = "5"
        Me.Label5.Text = "基本陣形"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(13, 459)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label6.TabIndex = 188
        Me.Label6.Tag = "5"
        Me.Label6.Text = "登録陣形"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'f_11Hensei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(834, 580)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.sBar1)
        Me.Controls.Add(Me.sBar0)
        Me.Controls.Add(Me.chkHelp)
        Me.Controls.Add(Me.panShips)
        Me.Controls.Add(Me.lBuS)
        Me.Controls.Add(Me.iInfo)
        Me.Controls.Add(Me.buSide)
        Me.Controls.Add(Me.bu17)
        Me.Controls.Add(Me.bu16)
        Me.Controls.Add(Me.bu15)
        Me.Controls.Add(Me.bu14)
        Me.Controls.Add(Me.bu13)
        Me.Controls.Add(Me.bu12)
        Me.Controls.Add(Me.bu11)
        Me.Controls.Add(Me.bu10)
        Me.Controls.Add(Me.bu9)
        Me.Controls.Add(Me.bu8)
        Me.Controls.Add(Me.bu7)
        Me.Controls.Add(Me.bu6)
        Me.Controls.Add(Me.bu5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.iFSpec)
        Me.Controls.Add(Me.buSID)
        Me.Controls.Add(Me.lpName)
        Me.Controls.Add(Me.lFPow)
        Me.Controls.Add(Me.lAbi5)
        Me.Controls.Add(Me.lAbi4)
        Me.Controls.Add(Me.lAbi3)
        Me.Controls.Add(Me.lAbi2)
        Me.Controls.Add(Me.lAbi1)
        Me.Controls.Add(Me.lAbi0)
        Me.Controls.Add(Me.lFlHosei)
        Me.Controls.Add(Me.buOk)
        Me.Controls.Add(Me.iDFace)
        Me.Controls.Add(Me.lN5)
        Me.Controls.Add(Me.lN4)
        Me.Controls.Add(Me.iFace5)
        Me.Controls.Add(Me.iFace4)
        Me.Controls.Add(Me.lN3)
        Me.Controls.Add(Me.lN2)
        Me.Controls.Add(Me.lN1)
        Me.Controls.Add(Me.iFace1)
        Me.Controls.Add(Me.iFace2)
        Me.Controls.Add(Me.iFace3)
        Me.Controls.Add(Me.bu4)
        Me.Controls.Add(Me.bu3)
        Me.Controls.Add(Me.bu2)
        Me.Controls.Add(Me.bu1)
        Me.Controls.Add(Me.bu0)
        Me.Controls.Add(Me.lN0)
        Me.Controls.Add(Me.iFace0)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.JD)
        Me.Controls.Add(Me.iMD)
        Me.Controls.Add(Me.cmbAJ)
        Me.Controls.Add(Me.cmbSJ)
        Me.Controls.Add(Me.iAJBook)
        Me.Controls.Add(Me.iSJBook)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.lHosei)
        Me.Controls.Add(Me.iJD)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtJName)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lNo)
        Me.Controls.Add(Me.iJin)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.buPlu0)
        Me.Controls.Add(Me.buPlu1)
        Me.Controls.Add(Me.buAtcReset)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_11Hensei"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "艦隊編成"
        CType(Me.iJin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iJD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iSJBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iAJBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iDFace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFSpec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panShips.ResumeLayout(False)
        CType(Me.iInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
