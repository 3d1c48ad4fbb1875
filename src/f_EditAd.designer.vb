Partial Class f_EditAd
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_EditAd))
        Me.iFace = New System.Windows.Forms.PictureBox()
        Me.CmbAtb0 = New System.Windows.Forms.ComboBox()
        Me.lPeru = New System.Windows.Forms.Label()
        Me.lData = New System.Windows.Forms.Label()
        Me.CmbAtb1 = New System.Windows.Forms.ComboBox()
        Me.buSave = New System.Windows.Forms.Button()
        Me.buCancel = New System.Windows.Forms.Button()
        Me.txtName0 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName1 = New System.Windows.Forms.TextBox()
        Me.cmbSide = New System.Windows.Forms.ComboBox()
        Me.cmbRank = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lAbi0 = New System.Windows.Forms.Label()
        Me.lAbi1 = New System.Windows.Forms.Label()
        Me.lAbi2 = New System.Windows.Forms.Label()
        Me.Bar00 = New System.Windows.Forms.PictureBox()
        Me.Bar10 = New System.Windows.Forms.PictureBox()
        Me.Bar20 = New System.Windows.Forms.PictureBox()
        Me.Bar50 = New System.Windows.Forms.PictureBox()
        Me.Bar40 = New System.Windows.Forms.PictureBox()
        Me.Bar30 = New System.Windows.Forms.PictureBox()
        Me.lAbi5 = New System.Windows.Forms.Label()
        Me.lAbi4 = New System.Windows.Forms.Label()
        Me.lAbi3 = New System.Windows.Forms.Label()
        Me.CmbT_s = New System.Windows.Forms.ComboBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.buAbiReset = New System.Windows.Forms.Button()
        Me.lBonus = New System.Windows.Forms.Label()
        Me.buAbiEdiReset = New System.Windows.Forms.Button()
        Me.bu00 = New System.Windows.Forms.Button()
        Me.bu01 = New System.Windows.Forms.Button()
        Me.bu11 = New System.Windows.Forms.Button()
        Me.bu10 = New System.Windows.Forms.Button()
        Me.bu21 = New System.Windows.Forms.Button()
        Me.bu20 = New System.Windows.Forms.Button()
        Me.bu51 = New System.Windows.Forms.Button()
        Me.bu50 = New System.Windows.Forms.Button()
        Me.bu41 = New System.Windows.Forms.Button()
        Me.bu40 = New System.Windows.Forms.Button()
        Me.bu31 = New System.Windows.Forms.Button()
        Me.bu30 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSex = New System.Windows.Forms.ComboBox()
        Me.cmbEMark = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbEq0 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbEq1 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lFs = New System.Windows.Forms.Label()
        Me.buFs01 = New System.Windows.Forms.Button()
        Me.buFs00 = New System.Windows.Forms.Button()
        Me.buFs11 = New System.Windows.Forms.Button()
        Me.buFs10 = New System.Windows.Forms.Button()
        Me.buFs21 = New System.Windows.Forms.Button()
        Me.buFs20 = New System.Windows.Forms.Button()
        Me.buFs51 = New System.Windows.Forms.Button()
        Me.buFs50 = New System.Windows.Forms.Button()
        Me.buFs41 = New System.Windows.Forms.Button()
        Me.buFs40 = New System.Windows.Forms.Button()
        Me.buFs31 = New System.Windows.Forms.Button()
        Me.buFs30 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lFsBonus = New System.Windows.Forms.Label()
        Me.buFsReset = New System.Windows.Forms.Button()
        Me.buFsEdiReset = New System.Windows.Forms.Button()
        Me.buRamdom = New System.Windows.Forms.Button()
        Me.buReset = New System.Windows.Forms.Button()
        Me.tData = New System.Windows.Forms.TextBox()
        Me.cb_Name = New System.Windows.Forms.CheckBox()
        Me.cb_Gender = New System.Windows.Forms.CheckBox()
        Me.cb_FaceFile = New System.Windows.Forms.CheckBox()
        Me.cb_Rank = New System.Windows.Forms.CheckBox()
        Me.cb_Atb1 = New System.Windows.Forms.CheckBox()
        Me.cb_Abi = New System.Windows.Forms.CheckBox()
        Me.cb_EqN2 = New System.Windows.Forms.CheckBox()
        Me.cb_EqN1 = New System.Windows.Forms.CheckBox()
        Me.cb_EMark = New System.Windows.Forms.CheckBox()
        Me.cb_FSkill = New System.Windows.Forms.CheckBox()
        Me.lAbiTotal = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.fE_Tim_Abi = New System.Windows.Forms.Timer(Me.components)
        Me.buChk0 = New System.Windows.Forms.Button()
        Me.buChk1 = New System.Windows.Forms.Button()
        Me.buFaceFile = New System.Windows.Forms.Button()
        Me.buAmstSave = New System.Windows.Forms.Button()
        Me.lPlaName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lTotal = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.buSide1 = New System.Windows.Forms.Button()
        Me.buSide0 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rb_0Base = New System.Windows.Forms.RadioButton()
        Me.cb_0Base = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        CType(Me.iFace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar30, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iFace
        '
        Me.iFace.BackColor = System.Drawing.Color.Transparent
        Me.iFace.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace.Location = New System.Drawing.Point(12, 64)
        Me.iFace.Name = "iFace"
        Me.iFace.Size = New System.Drawing.Size(87, 111)
        Me.iFace.TabIndex = 0
        Me.iFace.TabStop = False
        '
        'CmbAtb0
        '
        Me.CmbAtb0.BackColor = System.Drawing.Color.Black
        Me.CmbAtb0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAtb0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbAtb0.ForeColor = System.Drawing.Color.White
        Me.CmbAtb0.FormattingEnabled = True
        Me.CmbAtb0.Location = New System.Drawing.Point(195, 179)
        Me.CmbAtb0.Name = "CmbAtb0"
        Me.CmbAtb0.Size = New System.Drawing.Size(69, 23)
        Me.CmbAtb0.TabIndex = 2
        Me.CmbAtb0.TabStop = False
        '
        'lPeru
        '
        Me.lPeru.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPeru.Location = New System.Drawing.Point(115, 538)
        Me.lPeru.Name = "lPeru"
        Me.lPeru.Size = New System.Drawing.Size(70, 15)
        Me.lPeru.TabIndex = 3
        Me.lPeru.Text = "性格"
        '
        'lData
        '
        Me.lData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lData.Location = New System.Drawing.Point(192, 537)
        Me.lData.Name = "lData"
        Me.lData.Size = New System.Drawing.Size(493, 15)
        Me.lData.TabIndex = 4
        Me.lData.Text = "能力等"
        '
        'CmbAtb1
        '
        Me.CmbAtb1.BackColor = System.Drawing.Color.Black
        Me.CmbAtb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAtb1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbAtb1.ForeColor = System.Drawing.Color.White
        Me.CmbAtb1.FormattingEnabled = True
        Me.CmbAtb1.Location = New System.Drawing.Point(269, 179)
        Me.CmbAtb1.MaxDropDownItems = 20
        Me.CmbAtb1.Name = "CmbAtb1"
        Me.CmbAtb1.Size = New System.Drawing.Size(139, 23)
        Me.CmbAtb1.TabIndex = 5
        Me.CmbAtb1.TabStop = False
        '
        'buSave
        '
        Me.buSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSave.Location = New System.Drawing.Point(575, 360)
        Me.buSave.Name = "buSave"
        Me.buSave.Size = New System.Drawing.Size(72, 65)
        Me.buSave.TabIndex = 8
        Me.buSave.TabStop = False
        Me.buSave.Text = "保存して戻る"
        Me.buSave.UseVisualStyleBackColor = False
        '
        'buCancel
        '
        Me.buCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buCancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buCancel.Location = New System.Drawing.Point(437, 360)
        Me.buCancel.Name = "buCancel"
        Me.buCancel.Size = New System.Drawing.Size(72, 65)
        Me.buCancel.TabIndex = 9
        Me.buCancel.TabStop = False
        Me.buCancel.Text = "保存せず" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戻る"
        Me.buCancel.UseVisualStyleBackColor = False
        '
        'txtName0
        '
        Me.txtName0.BackColor = System.Drawing.Color.Black
        Me.txtName0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtName0.ForeColor = System.Drawing.Color.White
        Me.txtName0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName0.Location = New System.Drawing.Point(195, 93)
        Me.txtName0.MaxLength = 20
        Me.txtName0.Name = "txtName0"
        Me.txtName0.Size = New System.Drawing.Size(240, 22)
        Me.txtName0.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(148, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "氏名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(148, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "略称"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtName1
        '
        Me.txtName1.BackColor = System.Drawing.Color.Black
        Me.txtName1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtName1.ForeColor = System.Drawing.Color.White
        Me.txtName1.Location = New System.Drawing.Point(195, 116)
        Me.txtName1.MaxLength = 10
        Me.txtName1.Name = "txtName1"
        Me.txtName1.Size = New System.Drawing.Size(120, 22)
        Me.txtName1.TabIndex = 12
        '
        'cmbSide
        '
        Me.cmbSide.BackColor = System.Drawing.Color.Black
        Me.cmbSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSide.Enabled = False
        Me.cmbSide.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSide.ForeColor = System.Drawing.Color.White
        Me.cmbSide.FormattingEnabled = True
        Me.cmbSide.Location = New System.Drawing.Point(779, 3)
        Me.cmbSide.Name = "cmbSide"
        Me.cmbSide.Size = New System.Drawing.Size(93, 20)
        Me.cmbSide.TabIndex = 16
        Me.cmbSide.TabStop = False
        '
        'cmbRank
        '
        Me.cmbRank.BackColor = System.Drawing.Color.Black
        Me.cmbRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRank.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbRank.ForeColor = System.Drawing.Color.White
        Me.cmbRank.FormattingEnabled = True
        Me.cmbRank.Location = New System.Drawing.Point(195, 150)
        Me.cmbRank.MaxDropDownItems = 20
        Me.cmbRank.Name = "cmbRank"
        Me.cmbRank.Size = New System.Drawing.Size(165, 23)
        Me.cmbRank.TabIndex = 19
        Me.cmbRank.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(148, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "階級"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(149, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 15)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "属性"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lAbi0
        '
        Me.lAbi0.BackColor = System.Drawing.Color.Transparent
        Me.lAbi0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi0.ForeColor = System.Drawing.Color.White
        Me.lAbi0.Location = New System.Drawing.Point(10, 216)
        Me.lAbi0.Name = "lAbi0"
        Me.lAbi0.Size = New System.Drawing.Size(72, 14)
        Me.lAbi0.TabIndex = 22
        Me.lAbi0.Text = "統率  100"
        Me.lAbi0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lAbi1
        '
        Me.lAbi1.BackColor = System.Drawing.Color.Transparent
        Me.lAbi1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi1.ForeColor = System.Drawing.Color.White
        Me.lAbi1.Location = New System.Drawing.Point(10, 237)
        Me.lAbi1.Name = "lAbi1"
        Me.lAbi1.Size = New System.Drawing.Size(72, 14)
        Me.lAbi1.TabIndex = 23
        Me.lAbi1.Text = "運営  100"
        Me.lAbi1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lAbi2
        '
        Me.lAbi2.BackColor = System.Drawing.Color.Transparent
        Me.lAbi2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi2.ForeColor = System.Drawing.Color.White
        Me.lAbi2.Location = New System.Drawing.Point(10, 257)
        Me.lAbi2.Name = "lAbi2"
        Me.lAbi2.Size = New System.Drawing.Size(72, 14)
        Me.lAbi2.TabIndex = 24
        Me.lAbi2.Text = "情報  100"
        Me.lAbi2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Bar00
        '
        Me.Bar00.BackColor = System.Drawing.Color.Transparent
        Me.Bar00.BackgroundImage = CType(resources.GetObject("Bar00.BackgroundImage"), System.Drawing.Image)
        Me.Bar00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar00.Location = New System.Drawing.Point(89, 218)
        Me.Bar00.Name = "Bar00"
        Me.Bar00.Size = New System.Drawing.Size(200, 15)
        Me.Bar00.TabIndex = 25
        Me.Bar00.TabStop = False
        '
        'Bar10
        '
        Me.Bar10.BackColor = System.Drawing.Color.Transparent
        Me.Bar10.BackgroundImage = CType(resources.GetObject("Bar10.BackgroundImage"), System.Drawing.Image)
        Me.Bar10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar10.Location = New System.Drawing.Point(89, 239)
        Me.Bar10.Name = "Bar10"
        Me.Bar10.Size = New System.Drawing.Size(200, 15)
        Me.Bar10.TabIndex = 26
        Me.Bar10.TabStop = False
        '
        'Bar20
        '
        Me.Bar20.BackColor = System.Drawing.Color.Transparent
        Me.Bar20.BackgroundImage = CType(resources.GetObject("Bar20.BackgroundImage"), System.Drawing.Image)
        Me.Bar20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar20.Location = New System.Drawing.Point(89, 259)
        Me.Bar20.Name = "Bar20"
        Me.Bar20.Size = New System.Drawing.Size(200, 15)
        Me.Bar20.TabIndex = 27
        Me.Bar20.TabStop = False
        '
        'Bar50
        '
        Me.Bar50.BackColor = System.Drawing.Color.Transparent
        Me.Bar50.BackgroundImage = CType(resources.GetObject("Bar50.BackgroundImage"), System.Drawing.Image)
        Me.Bar50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar50.Location = New System.Drawing.Point(89, 321)
        Me.Bar50.Name = "Bar50"
        Me.Bar50.Size = New System.Drawing.Size(200, 15)
        Me.Bar50.TabIndex = 33
        Me.Bar50.TabStop = False
        '
        'Bar40
        '
        Me.Bar40.BackColor = System.Drawing.Color.Transparent
        Me.Bar40.BackgroundImage = CType(resources.GetObject("Bar40.BackgroundImage"), System.Drawing.Image)
        Me.Bar40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar40.Location = New System.Drawing.Point(89, 300)
        Me.Bar40.Name = "Bar40"
        Me.Bar40.Size = New System.Drawing.Size(200, 15)
        Me.Bar40.TabIndex = 32
        Me.Bar40.TabStop = False
        '
        'Bar30
        '
        Me.Bar30.BackColor = System.Drawing.Color.Transparent
        Me.Bar30.BackgroundImage = CType(resources.GetObject("Bar30.BackgroundImage"), System.Drawing.Image)
        Me.Bar30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bar30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bar30.Location = New System.Drawing.Point(89, 280)
        Me.Bar30.Name = "Bar30"
        Me.Bar30.Size = New System.Drawing.Size(200, 15)
        Me.Bar30.TabIndex = 31
        Me.Bar30.TabStop = False
        '
        'lAbi5
        '
        Me.lAbi5.BackColor = System.Drawing.Color.Transparent
        Me.lAbi5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi5.ForeColor = System.Drawing.Color.White
        Me.lAbi5.Location = New System.Drawing.Point(10, 319)
        Me.lAbi5.Name = "lAbi5"
        Me.lAbi5.Size = New System.Drawing.Size(72, 14)
        Me.lAbi5.TabIndex = 30
        Me.lAbi5.Text = "防御  100"
        Me.lAbi5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lAbi4
        '
        Me.lAbi4.BackColor = System.Drawing.Color.Transparent
        Me.lAbi4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi4.ForeColor = System.Drawing.Color.White
        Me.lAbi4.Location = New System.Drawing.Point(10, 298)
        Me.lAbi4.Name = "lAbi4"
        Me.lAbi4.Size = New System.Drawing.Size(72, 14)
        Me.lAbi4.TabIndex = 29
        Me.lAbi4.Text = "攻撃  100"
        Me.lAbi4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lAbi3
        '
        Me.lAbi3.BackColor = System.Drawing.Color.Transparent
        Me.lAbi3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbi3.ForeColor = System.Drawing.Color.White
        Me.lAbi3.Location = New System.Drawing.Point(10, 278)
        Me.lAbi3.Name = "lAbi3"
        Me.lAbi3.Size = New System.Drawing.Size(72, 14)
        Me.lAbi3.TabIndex = 28
        Me.lAbi3.Text = "機動  100"
        Me.lAbi3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbT_s
        '
        Me.CmbT_s.BackColor = System.Drawing.Color.Black
        Me.CmbT_s.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbT_s.Enabled = False
        Me.CmbT_s.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbT_s.ForeColor = System.Drawing.Color.White
        Me.CmbT_s.FormattingEnabled = True
        Me.CmbT_s.Location = New System.Drawing.Point(106, 64)
        Me.CmbT_s.Margin = New System.Windows.Forms.Padding(1)
        Me.CmbT_s.MaxDropDownItems = 20
        Me.CmbT_s.Name = "CmbT_s"
        Me.CmbT_s.Size = New System.Drawing.Size(329, 23)
        Me.CmbT_s.TabIndex = 40
        Me.CmbT_s.TabStop = False
        '
        'chk1
        '
        Me.chk1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1.Location = New System.Drawing.Point(589, 39)
        Me.chk1.Margin = New System.Windows.Forms.Padding(1)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(60, 21)
        Me.chk1.TabIndex = 42
        Me.chk1.TabStop = False
        Me.chk1.Tag = "1"
        Me.chk1.Text = "同盟"
        Me.chk1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'chk0
        '
        Me.chk0.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk0.BackColor = System.Drawing.Color.Pink
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk0.Location = New System.Drawing.Point(589, 62)
        Me.chk0.Margin = New System.Windows.Forms.Padding(1)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(60, 21)
        Me.chk0.TabIndex = 41
        Me.chk0.TabStop = False
        Me.chk0.Tag = "0"
        Me.chk0.Text = "帝国"
        Me.chk0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk0.UseVisualStyleBackColor = False
        Me.chk0.Visible = False
        '
        'buAbiReset
        '
        Me.buAbiReset.BackColor = System.Drawing.Color.Transparent
        Me.buAbiReset.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbiReset.ForeColor = System.Drawing.Color.Black
        Me.buAbiReset.Location = New System.Drawing.Point(414, 247)
        Me.buAbiReset.Name = "buAbiReset"
        Me.buAbiReset.Size = New System.Drawing.Size(105, 23)
        Me.buAbiReset.TabIndex = 43
        Me.buAbiReset.TabStop = False
        Me.buAbiReset.Text = "能力リセット"
        Me.buAbiReset.UseVisualStyleBackColor = False
        '
        'lBonus
        '
        Me.lBonus.AutoEllipsis = True
        Me.lBonus.BackColor = System.Drawing.Color.Transparent
        Me.lBonus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lBonus.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lBonus.ForeColor = System.Drawing.Color.White
        Me.lBonus.Location = New System.Drawing.Point(437, 290)
        Me.lBonus.Name = "lBonus"
        Me.lBonus.Size = New System.Drawing.Size(41, 21)
        Me.lBonus.TabIndex = 44
        Me.lBonus.Text = "99"
        Me.lBonus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buAbiEdiReset
        '
        Me.buAbiEdiReset.BackColor = System.Drawing.Color.Transparent
        Me.buAbiEdiReset.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbiEdiReset.ForeColor = System.Drawing.Color.Black
        Me.buAbiEdiReset.Location = New System.Drawing.Point(376, 315)
        Me.buAbiEdiReset.Name = "buAbiEdiReset"
        Me.buAbiEdiReset.Size = New System.Drawing.Size(120, 23)
        Me.buAbiEdiReset.TabIndex = 45
        Me.buAbiEdiReset.TabStop = False
        Me.buAbiEdiReset.Text = "Bonus振り直し"
        Me.buAbiEdiReset.UseVisualStyleBackColor = False
        '
        'bu00
        '
        Me.bu00.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu00.Location = New System.Drawing.Point(293, 216)
        Me.bu00.Margin = New System.Windows.Forms.Padding(0)
        Me.bu00.Name = "bu00"
        Me.bu00.Size = New System.Drawing.Size(30, 20)
        Me.bu00.TabIndex = 46
        Me.bu00.TabStop = False
        Me.bu00.Tag = "1"
        Me.bu00.Text = "↑"
        Me.bu00.UseVisualStyleBackColor = True
        '
        'bu01
        '
        Me.bu01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu01.Location = New System.Drawing.Point(323, 216)
        Me.bu01.Margin = New System.Windows.Forms.Padding(0)
        Me.bu01.Name = "bu01"
        Me.bu01.Size = New System.Drawing.Size(30, 20)
        Me.bu01.TabIndex = 47
        Me.bu01.TabStop = False
        Me.bu01.Tag = "-1"
        Me.bu01.Text = "↓"
        Me.bu01.UseVisualStyleBackColor = True
        '
        'bu11
        '
        Me.bu11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu11.Location = New System.Drawing.Point(323, 236)
        Me.bu11.Margin = New System.Windows.Forms.Padding(0)
        Me.bu11.Name = "bu11"
        Me.bu11.Size = New System.Drawing.Size(30, 20)
        Me.bu11.TabIndex = 49
        Me.bu11.TabStop = False
        Me.bu11.Tag = "-1"
        Me.bu11.Text = "↓"
        Me.bu11.UseVisualStyleBackColor = True
        '
        'bu10
        '
        Me.bu10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu10.Location = New System.Drawing.Point(293, 236)
        Me.bu10.Margin = New System.Windows.Forms.Padding(0)
        Me.bu10.Name = "bu10"
        Me.bu10.Size = New System.Drawing.Size(30, 20)
        Me.bu10.TabIndex = 48
        Me.bu10.TabStop = False
        Me.bu10.Tag = "1"
        Me.bu10.Text = "↑"
        Me.bu10.UseVisualStyleBackColor = True
        '
        'bu21
        '
        Me.bu21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu21.Location = New System.Drawing.Point(323, 256)
        Me.bu21.Margin = New System.Windows.Forms.Padding(0)
        Me.bu21.Name = "bu21"
        Me.bu21.Size = New System.Drawing.Size(30, 20)
        Me.bu21.TabIndex = 51
        Me.bu21.TabStop = False
        Me.bu21.Tag = "-1"
        Me.bu21.Text = "↓"
        Me.bu21.UseVisualStyleBackColor = True
        '
        'bu20
        '
        Me.bu20.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu20.Location = New System.Drawing.Point(293, 256)
        Me.bu20.Margin = New System.Windows.Forms.Padding(0)
        Me.bu20.Name = "bu20"
        Me.bu20.Size = New System.Drawing.Size(30, 20)
        Me.bu20.TabIndex = 50
        Me.bu20.TabStop = False
        Me.bu20.Tag = "1"
        Me.bu20.Text = "↑"
        Me.bu20.UseVisualStyleBackColor = True
        '
        'bu51
        '
        Me.bu51.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu51.Location = New System.Drawing.Point(323, 318)
        Me.bu51.Margin = New System.Windows.Forms.Padding(0)
        Me.bu51.Name = "bu51"
        Me.bu51.Size = New System.Drawing.Size(30, 20)
        Me.bu51.TabIndex = 57
        Me.bu51.TabStop = False
        Me.bu51.Tag = "-1"
        Me.bu51.Text = "↓"
        Me.bu51.UseVisualStyleBackColor = True
        '
        'bu50
        '
        Me.bu50.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu50.Location = New System.Drawing.Point(293, 318)
        Me.bu50.Margin = New System.Windows.Forms.Padding(0)
        Me.bu50.Name = "bu50"
        Me.bu50.Size = New System.Drawing.Size(30, 20)
        Me.bu50.TabIndex = 56
        Me.bu50.TabStop = False
        Me.bu50.Tag = "1"
        Me.bu50.Text = "↑"
        Me.bu50.UseVisualStyleBackColor = True
        '
        'bu41
        '
        Me.bu41.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu41.Location = New System.Drawing.Point(323, 297)
        Me.bu41.Margin = New System.Windows.Forms.Padding(0)
        Me.bu41.Name = "bu41"
        Me.bu41.Size = New System.Drawing.Size(30, 20)
        Me.bu41.TabIndex = 55
        Me.bu41.TabStop = False
        Me.bu41.Tag = "-1"
        Me.bu41.Text = "↓"
        Me.bu41.UseVisualStyleBackColor = True
        '
        'bu40
        '
        Me.bu40.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu40.Location = New System.Drawing.Point(293, 297)
        Me.bu40.Margin = New System.Windows.Forms.Padding(0)
        Me.bu40.Name = "bu40"
        Me.bu40.Size = New System.Drawing.Size(30, 20)
        Me.bu40.TabIndex = 54
        Me.bu40.TabStop = False
        Me.bu40.Tag = "1"
        Me.bu40.Text = "↑"
        Me.bu40.UseVisualStyleBackColor = True
        '
        'bu31
        '
        Me.bu31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu31.Location = New System.Drawing.Point(323, 276)
        Me.bu31.Margin = New System.Windows.Forms.Padding(0)
        Me.bu31.Name = "bu31"
        Me.bu31.Size = New System.Drawing.Size(30, 20)
        Me.bu31.TabIndex = 53
        Me.bu31.TabStop = False
        Me.bu31.Tag = "-1"
        Me.bu31.Text = "↓"
        Me.bu31.UseVisualStyleBackColor = True
        '
        'bu30
        '
        Me.bu30.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu30.Location = New System.Drawing.Point(293, 276)
        Me.bu30.Margin = New System.Windows.Forms.Padding(0)
        Me.bu30.Name = "bu30"
        Me.bu30.Size = New System.Drawing.Size(30, 20)
        Me.bu30.TabIndex = 52
        Me.bu30.TabStop = False
        Me.bu30.Tag = "1"
        Me.bu30.Text = "↑"
        Me.bu30.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(434, 274)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Bonus"
        '
        'cmbSex
        '
        Me.cmbSex.BackColor = System.Drawing.Color.Black
        Me.cmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSex.ForeColor = System.Drawing.Color.White
        Me.cmbSex.FormattingEnabled = True
        Me.cmbSex.Items.AddRange(New Object() {"男性", "女性"})
        Me.cmbSex.Location = New System.Drawing.Point(366, 121)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(69, 23)
        Me.cmbSex.TabIndex = 60
        Me.cmbSex.TabStop = False
        '
        'cmbEMark
        '
        Me.cmbEMark.BackColor = System.Drawing.Color.Black
        Me.cmbEMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEMark.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEMark.ForeColor = System.Drawing.Color.White
        Me.cmbEMark.FormattingEnabled = True
        Me.cmbEMark.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmbEMark.Location = New System.Drawing.Point(779, 64)
        Me.cmbEMark.Name = "cmbEMark"
        Me.cmbEMark.Size = New System.Drawing.Size(69, 20)
        Me.cmbEMark.TabIndex = 61
        Me.cmbEMark.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(667, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 13)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "育成マーク数"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(667, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "装着イコン数1"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbEq0
        '
        Me.cmbEq0.BackColor = System.Drawing.Color.Black
        Me.cmbEq0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEq0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEq0.ForeColor = System.Drawing.Color.White
        Me.cmbEq0.FormattingEnabled = True
        Me.cmbEq0.Items.AddRange(New Object() {"4", "5", "6"})
        Me.cmbEq0.Location = New System.Drawing.Point(779, 92)
        Me.cmbEq0.Name = "cmbEq0"
        Me.cmbEq0.Size = New System.Drawing.Size(69, 20)
        Me.cmbEq0.TabIndex = 63
        Me.cmbEq0.TabStop = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(667, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "装着イコン数2"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbEq1
        '
        Me.cmbEq1.BackColor = System.Drawing.Color.Black
        Me.cmbEq1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEq1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEq1.ForeColor = System.Drawing.Color.White
        Me.cmbEq1.FormattingEnabled = True
        Me.cmbEq1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6"})
        Me.cmbEq1.Location = New System.Drawing.Point(779, 120)
        Me.cmbEq1.Name = "cmbEq1"
        Me.cmbEq1.Size = New System.Drawing.Size(69, 20)
        Me.cmbEq1.TabIndex = 65
        Me.cmbEq1.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(667, 157)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 79)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "艦熟練度B" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "H" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "D" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lFs
        '
        Me.lFs.BackColor = System.Drawing.Color.Transparent
        Me.lFs.ForeColor = System.Drawing.Color.White
        Me.lFs.Location = New System.Drawing.Point(779, 157)
        Me.lFs.Name = "lFs"
        Me.lFs.Size = New System.Drawing.Size(38, 79)
        Me.lFs.TabIndex = 68
        Me.lFs.Text = "100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100"
        Me.lFs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'buFs01
        '
        Me.buFs01.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs01.Location = New System.Drawing.Point(845, 156)
        Me.buFs01.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs01.Name = "buFs01"
        Me.buFs01.Size = New System.Drawing.Size(19, 14)
        Me.buFs01.TabIndex = 70
        Me.buFs01.TabStop = False
        Me.buFs01.Tag = "-1"
        Me.buFs01.Text = "＞"
        Me.buFs01.UseVisualStyleBackColor = True
        '
        'buFs00
        '
        Me.buFs00.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs00.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs00.Location = New System.Drawing.Point(827, 156)
        Me.buFs00.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs00.Name = "buFs00"
        Me.buFs00.Size = New System.Drawing.Size(19, 14)
        Me.buFs00.TabIndex = 69
        Me.buFs00.TabStop = False
        Me.buFs00.Tag = "1"
        Me.buFs00.Text = "＜"
        Me.buFs00.UseVisualStyleBackColor = True
        '
        'buFs11
        '
        Me.buFs11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs11.Location = New System.Drawing.Point(845, 169)
        Me.buFs11.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs11.Name = "buFs11"
        Me.buFs11.Size = New System.Drawing.Size(19, 14)
        Me.buFs11.TabIndex = 72
        Me.buFs11.TabStop = False
        Me.buFs11.Tag = "-1"
        Me.buFs11.Text = "＞"
        Me.buFs11.UseVisualStyleBackColor = True
        '
        'buFs10
        '
        Me.buFs10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs10.Location = New System.Drawing.Point(827, 169)
        Me.buFs10.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs10.Name = "buFs10"
        Me.buFs10.Size = New System.Drawing.Size(19, 14)
        Me.buFs10.TabIndex = 71
        Me.buFs10.TabStop = False
        Me.buFs10.Tag = "1"
        Me.buFs10.Text = "＜"
        Me.buFs10.UseVisualStyleBackColor = True
        '
        'buFs21
        '
        Me.buFs21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs21.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs21.Location = New System.Drawing.Point(845, 182)
        Me.buFs21.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs21.Name = "buFs21"
        Me.buFs21.Size = New System.Drawing.Size(19, 14)
        Me.buFs21.TabIndex = 74
        Me.buFs21.TabStop = False
        Me.buFs21.Tag = "-1"
        Me.buFs21.Text = "＞"
        Me.buFs21.UseVisualStyleBackColor = True
        '
        'buFs20
        '
        Me.buFs20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs20.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs20.Location = New System.Drawing.Point(827, 182)
        Me.buFs20.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs20.Name = "buFs20"
        Me.buFs20.Size = New System.Drawing.Size(19, 14)
        Me.buFs20.TabIndex = 73
        Me.buFs20.TabStop = False
        Me.buFs20.Tag = "1"
        Me.buFs20.Text = "＜"
        Me.buFs20.UseVisualStyleBackColor = True
        '
        'buFs51
        '
        Me.buFs51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs51.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs51.Location = New System.Drawing.Point(845, 221)
        Me.buFs51.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs51.Name = "buFs51"
        Me.buFs51.Size = New System.Drawing.Size(19, 14)
        Me.buFs51.TabIndex = 80
        Me.buFs51.TabStop = False
        Me.buFs51.Tag = "-1"
        Me.buFs51.Text = "＞"
        Me.buFs51.UseVisualStyleBackColor = True
        '
        'buFs50
        '
        Me.buFs50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs50.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs50.Location = New System.Drawing.Point(827, 221)
        Me.buFs50.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs50.Name = "buFs50"
        Me.buFs50.Size = New System.Drawing.Size(19, 14)
        Me.buFs50.TabIndex = 79
        Me.buFs50.TabStop = False
        Me.buFs50.Tag = "1"
        Me.buFs50.Text = "＜"
        Me.buFs50.UseVisualStyleBackColor = True
        '
        'buFs41
        '
        Me.buFs41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs41.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs41.Location = New System.Drawing.Point(845, 208)
        Me.buFs41.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs41.Name = "buFs41"
        Me.buFs41.Size = New System.Drawing.Size(19, 14)
        Me.buFs41.TabIndex = 78
        Me.buFs41.TabStop = False
        Me.buFs41.Tag = "-1"
        Me.buFs41.Text = "＞"
        Me.buFs41.UseVisualStyleBackColor = True
        '
        'buFs40
        '
        Me.buFs40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs40.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs40.Location = New System.Drawing.Point(827, 208)
        Me.buFs40.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs40.Name = "buFs40"
        Me.buFs40.Size = New System.Drawing.Size(19, 14)
        Me.buFs40.TabIndex = 77
        Me.buFs40.TabStop = False
        Me.buFs40.Tag = "1"
        Me.buFs40.Text = "＜"
        Me.buFs40.UseVisualStyleBackColor = True
        '
        'buFs31
        '
        Me.buFs31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs31.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs31.Location = New System.Drawing.Point(845, 195)
        Me.buFs31.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs31.Name = "buFs31"
        Me.buFs31.Size = New System.Drawing.Size(19, 14)
        Me.buFs31.TabIndex = 76
        Me.buFs31.TabStop = False
        Me.buFs31.Tag = "-1"
        Me.buFs31.Text = "＞"
        Me.buFs31.UseVisualStyleBackColor = True
        '
        'buFs30
        '
        Me.buFs30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buFs30.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFs30.Location = New System.Drawing.Point(827, 195)
        Me.buFs30.Margin = New System.Windows.Forms.Padding(0)
        Me.buFs30.Name = "buFs30"
        Me.buFs30.Size = New System.Drawing.Size(19, 14)
        Me.buFs30.TabIndex = 75
        Me.buFs30.TabStop = False
        Me.buFs30.Tag = "1"
        Me.buFs30.Text = "＜"
        Me.buFs30.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(724, 241)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "Bonus"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lFsBonus
        '
        Me.lFsBonus.AutoEllipsis = True
        Me.lFsBonus.BackColor = System.Drawing.Color.Transparent
        Me.lFsBonus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lFsBonus.ForeColor = System.Drawing.Color.White
        Me.lFsBonus.Location = New System.Drawing.Point(779, 238)
        Me.lFsBonus.Name = "lFsBonus"
        Me.lFsBonus.Size = New System.Drawing.Size(52, 21)
        Me.lFsBonus.TabIndex = 81
        Me.lFsBonus.Text = "99"
        Me.lFsBonus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buFsReset
        '
        Me.buFsReset.BackColor = System.Drawing.Color.Transparent
        Me.buFsReset.ForeColor = System.Drawing.Color.Black
        Me.buFsReset.Location = New System.Drawing.Point(794, 262)
        Me.buFsReset.Name = "buFsReset"
        Me.buFsReset.Size = New System.Drawing.Size(70, 23)
        Me.buFsReset.TabIndex = 83
        Me.buFsReset.TabStop = False
        Me.buFsReset.Text = "リセット"
        Me.buFsReset.UseVisualStyleBackColor = False
        '
        'buFsEdiReset
        '
        Me.buFsEdiReset.BackColor = System.Drawing.Color.Transparent
        Me.buFsEdiReset.ForeColor = System.Drawing.Color.Black
        Me.buFsEdiReset.Location = New System.Drawing.Point(717, 262)
        Me.buFsEdiReset.Name = "buFsEdiReset"
        Me.buFsEdiReset.Size = New System.Drawing.Size(70, 23)
        Me.buFsEdiReset.TabIndex = 84
        Me.buFsEdiReset.TabStop = False
        Me.buFsEdiReset.Text = "やりなおし"
        Me.buFsEdiReset.UseVisualStyleBackColor = False
        '
        'buRamdom
        '
        Me.buRamdom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buRamdom.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buRamdom.Location = New System.Drawing.Point(581, 252)
        Me.buRamdom.Name = "buRamdom"
        Me.buRamdom.Size = New System.Drawing.Size(66, 60)
        Me.buRamdom.TabIndex = 85
        Me.buRamdom.TabStop = False
        Me.buRamdom.Text = "ランダム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "生成"
        Me.buRamdom.UseVisualStyleBackColor = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buReset.Location = New System.Drawing.Point(542, 12)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(105, 23)
        Me.buReset.TabIndex = 180
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'tData
        '
        Me.tData.AllowDrop = True
        Me.tData.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tData.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.tData.Location = New System.Drawing.Point(89, 342)
        Me.tData.MaxLength = 100
        Me.tData.Multiline = True
        Me.tData.Name = "tData"
        Me.tData.Size = New System.Drawing.Size(336, 81)
        Me.tData.TabIndex = 181
        Me.tData.TabStop = False
        Me.tData.Text = "675, 476帝国軍最高司令官。皇帝に姉を奪われたうらみが彼の運命を変えた。比類なき戦争" & _
    "の天才。常勝の天才と称される。黄金の髪。星の光のような冴えわたるアイスブルーの瞳の" & _
    "持ち主。政戦両略の天才。フェザーンに遷都し宇宙統一なしとげた。"
        '
        'cb_Name
        '
        Me.cb_Name.AutoSize = True
        Me.cb_Name.Checked = True
        Me.cb_Name.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Name.Location = New System.Drawing.Point(441, 100)
        Me.cb_Name.Name = "cb_Name"
        Me.cb_Name.Size = New System.Drawing.Size(12, 11)
        Me.cb_Name.TabIndex = 182
        Me.cb_Name.TabStop = False
        Me.cb_Name.UseVisualStyleBackColor = True
        '
        'cb_Gender
        '
        Me.cb_Gender.AutoSize = True
        Me.cb_Gender.Checked = True
        Me.cb_Gender.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Gender.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Gender.Location = New System.Drawing.Point(441, 127)
        Me.cb_Gender.Name = "cb_Gender"
        Me.cb_Gender.Size = New System.Drawing.Size(12, 11)
        Me.cb_Gender.TabIndex = 185
        Me.cb_Gender.TabStop = False
        Me.cb_Gender.UseVisualStyleBackColor = True
        '
        'cb_FaceFile
        '
        Me.cb_FaceFile.AutoSize = True
        Me.cb_FaceFile.Checked = True
        Me.cb_FaceFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FaceFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_FaceFile.Location = New System.Drawing.Point(105, 164)
        Me.cb_FaceFile.Name = "cb_FaceFile"
        Me.cb_FaceFile.Size = New System.Drawing.Size(12, 11)
        Me.cb_FaceFile.TabIndex = 184
        Me.cb_FaceFile.TabStop = False
        Me.cb_FaceFile.UseVisualStyleBackColor = True
        '
        'cb_Rank
        '
        Me.cb_Rank.AutoSize = True
        Me.cb_Rank.Checked = True
        Me.cb_Rank.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Rank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Rank.Location = New System.Drawing.Point(366, 156)
        Me.cb_Rank.Name = "cb_Rank"
        Me.cb_Rank.Size = New System.Drawing.Size(12, 11)
        Me.cb_Rank.TabIndex = 186
        Me.cb_Rank.TabStop = False
        Me.cb_Rank.UseVisualStyleBackColor = True
        '
        'cb_Atb1
        '
        Me.cb_Atb1.AutoSize = True
        Me.cb_Atb1.Checked = True
        Me.cb_Atb1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Atb1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Atb1.Location = New System.Drawing.Point(414, 185)
        Me.cb_Atb1.Name = "cb_Atb1"
        Me.cb_Atb1.Size = New System.Drawing.Size(12, 11)
        Me.cb_Atb1.TabIndex = 187
        Me.cb_Atb1.TabStop = False
        Me.cb_Atb1.UseVisualStyleBackColor = True
        '
        'cb_Abi
        '
        Me.cb_Abi.AutoSize = True
        Me.cb_Abi.Checked = True
        Me.cb_Abi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Abi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Abi.Location = New System.Drawing.Point(525, 253)
        Me.cb_Abi.Name = "cb_Abi"
        Me.cb_Abi.Size = New System.Drawing.Size(12, 11)
        Me.cb_Abi.TabIndex = 189
        Me.cb_Abi.TabStop = False
        Me.cb_Abi.UseVisualStyleBackColor = True
        '
        'cb_EqN2
        '
        Me.cb_EqN2.AutoSize = True
        Me.cb_EqN2.Checked = True
        Me.cb_EqN2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_EqN2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_EqN2.Location = New System.Drawing.Point(856, 124)
        Me.cb_EqN2.Name = "cb_EqN2"
        Me.cb_EqN2.Size = New System.Drawing.Size(12, 11)
        Me.cb_EqN2.TabIndex = 192
        Me.cb_EqN2.TabStop = False
        Me.cb_EqN2.UseVisualStyleBackColor = True
        '
        'cb_EqN1
        '
        Me.cb_EqN1.AutoSize = True
        Me.cb_EqN1.Checked = True
        Me.cb_EqN1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_EqN1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_EqN1.Location = New System.Drawing.Point(856, 96)
        Me.cb_EqN1.Name = "cb_EqN1"
        Me.cb_EqN1.Size = New System.Drawing.Size(12, 11)
        Me.cb_EqN1.TabIndex = 191
        Me.cb_EqN1.TabStop = False
        Me.cb_EqN1.UseVisualStyleBackColor = True
        '
        'cb_EMark
        '
        Me.cb_EMark.AutoSize = True
        Me.cb_EMark.Checked = True
        Me.cb_EMark.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_EMark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_EMark.Location = New System.Drawing.Point(856, 69)
        Me.cb_EMark.Name = "cb_EMark"
        Me.cb_EMark.Size = New System.Drawing.Size(12, 11)
        Me.cb_EMark.TabIndex = 190
        Me.cb_EMark.TabStop = False
        Me.cb_EMark.UseVisualStyleBackColor = True
        '
        'cb_FSkill
        '
        Me.cb_FSkill.AutoSize = True
        Me.cb_FSkill.Checked = True
        Me.cb_FSkill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FSkill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_FSkill.Location = New System.Drawing.Point(850, 244)
        Me.cb_FSkill.Name = "cb_FSkill"
        Me.cb_FSkill.Size = New System.Drawing.Size(12, 11)
        Me.cb_FSkill.TabIndex = 193
        Me.cb_FSkill.TabStop = False
        Me.cb_FSkill.UseVisualStyleBackColor = True
        '
        'lAbiTotal
        '
        Me.lAbiTotal.AutoEllipsis = True
        Me.lAbiTotal.BackColor = System.Drawing.Color.Transparent
        Me.lAbiTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAbiTotal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lAbiTotal.ForeColor = System.Drawing.Color.White
        Me.lAbiTotal.Location = New System.Drawing.Point(376, 290)
        Me.lAbiTotal.Name = "lAbiTotal"
        Me.lAbiTotal.Size = New System.Drawing.Size(41, 21)
        Me.lAbiTotal.TabIndex = 195
        Me.lAbiTotal.Text = "99"
        Me.lAbiTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(419, 294)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 15)
        Me.Label13.TabIndex = 198
        Me.Label13.Text = "+"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fE_Tim_Abi
        '
        Me.fE_Tim_Abi.Interval = 300
        '
        'buChk0
        '
        Me.buChk0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buChk0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buChk0.Location = New System.Drawing.Point(691, 311)
        Me.buChk0.Name = "buChk0"
        Me.buChk0.Size = New System.Drawing.Size(59, 23)
        Me.buChk0.TabIndex = 199
        Me.buChk0.TabStop = False
        Me.buChk0.Tag = "True"
        Me.buChk0.Text = "全付"
        Me.buChk0.UseVisualStyleBackColor = False
        '
        'buChk1
        '
        Me.buChk1.BackColor = System.Drawing.Color.LightGray
        Me.buChk1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buChk1.Location = New System.Drawing.Point(751, 311)
        Me.buChk1.Name = "buChk1"
        Me.buChk1.Size = New System.Drawing.Size(59, 23)
        Me.buChk1.TabIndex = 201
        Me.buChk1.TabStop = False
        Me.buChk1.Tag = "0"
        Me.buChk1.Text = "基本"
        Me.buChk1.UseVisualStyleBackColor = False
        '
        'buFaceFile
        '
        Me.buFaceFile.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buFaceFile.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buFaceFile.ForeColor = System.Drawing.Color.Black
        Me.buFaceFile.Location = New System.Drawing.Point(10, 177)
        Me.buFaceFile.Name = "buFaceFile"
        Me.buFaceFile.Size = New System.Drawing.Size(107, 24)
        Me.buFaceFile.TabIndex = 202
        Me.buFaceFile.TabStop = False
        Me.buFaceFile.Text = "顔ファイル名"
        Me.buFaceFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.buFaceFile.UseVisualStyleBackColor = False
        '
        'buAmstSave
        '
        Me.buAmstSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buAmstSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAmstSave.Location = New System.Drawing.Point(800, 374)
        Me.buAmstSave.Name = "buAmstSave"
        Me.buAmstSave.Size = New System.Drawing.Size(70, 65)
        Me.buAmstSave.TabIndex = 203
        Me.buAmstSave.TabStop = False
        Me.buAmstSave.Text = "AMst" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Save"
        Me.buAmstSave.UseVisualStyleBackColor = False
        '
        'lPlaName
        '
        Me.lPlaName.AutoSize = True
        Me.lPlaName.BackColor = System.Drawing.Color.SeaShell
        Me.lPlaName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lPlaName.ForeColor = System.Drawing.Color.Black
        Me.lPlaName.Location = New System.Drawing.Point(490, 454)
        Me.lPlaName.Name = "lPlaName"
        Me.lPlaName.Padding = New System.Windows.Forms.Padding(3)
        Me.lPlaName.Size = New System.Drawing.Size(159, 21)
        Me.lPlaName.TabIndex = 204
        Me.lPlaName.Text = "№0 ジュピター：ドラゴニア"
        Me.lPlaName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lPlaName.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(479, 294)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 15)
        Me.Label3.TabIndex = 206
        Me.Label3.Text = "＝"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lTotal
        '
        Me.lTotal.AutoEllipsis = True
        Me.lTotal.BackColor = System.Drawing.Color.Transparent
        Me.lTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lTotal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lTotal.ForeColor = System.Drawing.Color.White
        Me.lTotal.Location = New System.Drawing.Point(501, 290)
        Me.lTotal.Name = "lTotal"
        Me.lTotal.Size = New System.Drawing.Size(51, 21)
        Me.lTotal.TabIndex = 205
        Me.lTotal.Text = "99"
        Me.lTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(505, 274)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 207
        Me.Label14.Text = "Total"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(378, 272)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 208
        Me.Label11.Text = "能力"
        '
        'buSide1
        '
        Me.buSide1.BackColor = System.Drawing.Color.Transparent
        Me.buSide1.BackgroundImage = CType(resources.GetObject("buSide1.BackgroundImage"), System.Drawing.Image)
        Me.buSide1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buSide1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSide1.ForeColor = System.Drawing.Color.Red
        Me.buSide1.Location = New System.Drawing.Point(113, 3)
        Me.buSide1.Margin = New System.Windows.Forms.Padding(0)
        Me.buSide1.Name = "buSide1"
        Me.buSide1.Size = New System.Drawing.Size(45, 36)
        Me.buSide1.TabIndex = 210
        Me.buSide1.TabStop = False
        Me.buSide1.Tag = "1"
        Me.buSide1.UseVisualStyleBackColor = False
        '
        'buSide0
        '
        Me.buSide0.BackColor = System.Drawing.Color.Transparent
        Me.buSide0.BackgroundImage = CType(resources.GetObject("buSide0.BackgroundImage"), System.Drawing.Image)
        Me.buSide0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buSide0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSide0.ForeColor = System.Drawing.Color.Blue
        Me.buSide0.Location = New System.Drawing.Point(32, 3)
        Me.buSide0.Margin = New System.Windows.Forms.Padding(0)
        Me.buSide0.Name = "buSide0"
        Me.buSide0.Size = New System.Drawing.Size(45, 36)
        Me.buSide0.TabIndex = 209
        Me.buSide0.TabStop = False
        Me.buSide0.Tag = "0"
        Me.buSide0.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(21, 345)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 15)
        Me.Label15.TabIndex = 211
        Me.Label15.Text = "略歴等"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rb_0Base
        '
        Me.rb_0Base.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb_0Base.AutoCheck = False
        Me.rb_0Base.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_0Base.Location = New System.Drawing.Point(501, 216)
        Me.rb_0Base.Name = "rb_0Base"
        Me.rb_0Base.Size = New System.Drawing.Size(77, 20)
        Me.rb_0Base.TabIndex = 212
        Me.rb_0Base.TabStop = True
        Me.rb_0Base.Text = "能力1ベース"
        Me.rb_0Base.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb_0Base.UseVisualStyleBackColor = True
        Me.rb_0Base.Visible = False
        '
        'cb_0Base
        '
        Me.cb_0Base.AutoSize = True
        Me.cb_0Base.BackColor = System.Drawing.Color.Transparent
        Me.cb_0Base.Checked = True
        Me.cb_0Base.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_0Base.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_0Base.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cb_0Base.Location = New System.Drawing.Point(396, 220)
        Me.cb_0Base.Name = "cb_0Base"
        Me.cb_0Base.Size = New System.Drawing.Size(12, 11)
        Me.cb_0Base.TabIndex = 213
        Me.cb_0Base.TabStop = False
        Me.cb_0Base.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(408, 218)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 15)
        Me.Label16.TabIndex = 214
        Me.Label16.Text = "能力1ベース"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'f_EditAd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(659, 437)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cb_0Base)
        Me.Controls.Add(Me.rb_0Base)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.buSide1)
        Me.Controls.Add(Me.buSide0)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lTotal)
        Me.Controls.Add(Me.lPlaName)
        Me.Controls.Add(Me.buAmstSave)
        Me.Controls.Add(Me.buFaceFile)
        Me.Controls.Add(Me.buChk1)
        Me.Controls.Add(Me.buChk0)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lAbiTotal)
        Me.Controls.Add(Me.cb_FSkill)
        Me.Controls.Add(Me.cb_EqN2)
        Me.Controls.Add(Me.cb_EqN1)
        Me.Controls.Add(Me.cb_EMark)
        Me.Controls.Add(Me.cb_Abi)
        Me.Controls.Add(Me.cb_Atb1)
        Me.Controls.Add(Me.cb_Rank)
        Me.Controls.Add(Me.cb_Gender)
        Me.Controls.Add(Me.cb_FaceFile)
        Me.Controls.Add(Me.cb_Name)
        Me.Controls.Add(Me.tData)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.buRamdom)
        Me.Controls.Add(Me.buFsEdiReset)
        Me.Controls.Add(Me.buFsReset)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lFsBonus)
        Me.Controls.Add(Me.buFs51)
        Me.Controls.Add(Me.buFs50)
        Me.Controls.Add(Me.buFs41)
        Me.Controls.Add(Me.buFs40)
        Me.Controls.Add(Me.buFs31)
        Me.Controls.Add(Me.buFs30)
        Me.Controls.Add(Me.buFs21)
        Me.Controls.Add(Me.buFs20)
        Me.Controls.Add(Me.buFs11)
        Me.Controls.Add(Me.buFs10)
        Me.Controls.Add(Me.buFs01)
        Me.Controls.Add(Me.buFs00)
        Me.Controls.Add(Me.lFs)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbEq1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbEq0)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbEMark)
        Me.Controls.Add(Me.cmbSex)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.bu51)
        Me.Controls.Add(Me.bu50)
        Me.Controls.Add(Me.bu41)
        Me.Controls.Add(Me.bu40)
        Me.Controls.Add(Me.bu31)
        Me.Controls.Add(Me.bu30)
        Me.Controls.Add(Me.bu21)
        Me.Controls.Add(Me.bu20)
        Me.Controls.Add(Me.bu11)
        Me.Controls.Add(Me.bu10)
        Me.Controls.Add(Me.bu01)
        Me.Controls.Add(Me.bu00)
        Me.Controls.Add(Me.buAbiEdiReset)
        Me.Controls.Add(Me.lBonus)
        Me.Controls.Add(Me.buAbiReset)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.CmbT_s)
        Me.Controls.Add(Me.Bar50)
        Me.Controls.Add(Me.Bar40)
        Me.Controls.Add(Me.Bar30)
        Me.Controls.Add(Me.lAbi5)
        Me.Controls.Add(Me.lAbi4)
        Me.Controls.Add(Me.lAbi3)
        Me.Controls.Add(Me.Bar20)
        Me.Controls.Add(Me.Bar10)
        Me.Controls.Add(Me.Bar00)
        Me.Controls.Add(Me.lAbi2)
        Me.Controls.Add(Me.lAbi1)
        Me.Controls.Add(Me.lAbi0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbRank)
        Me.Controls.Add(Me.cmbSide)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtName1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName0)
        Me.Controls.Add(Me.buCancel)
        Me.Controls.Add(Me.buSave)
        Me.Controls.Add(Me.CmbAtb1)
        Me.Controls.Add(Me.lData)
        Me.Controls.Add(Me.lPeru)
        Me.Controls.Add(Me.CmbAtb0)
        Me.Controls.Add(Me.iFace)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_EditAd"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提督新規登録"
        CType(Me.iFace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
