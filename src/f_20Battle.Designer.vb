Partial Class f_20Battle
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_20Battle))
        Me.iZoom0 = New System.Windows.Forms.PictureBox
        Me.buReset = New System.Windows.Forms.Button
        Me.iZoom1 = New System.Windows.Forms.PictureBox
        Me.l1 = New System.Windows.Forms.Label
        Me.l2 = New System.Windows.Forms.Label
        Me.lz00 = New System.Windows.Forms.Label
        Me.lz01 = New System.Windows.Forms.Label
        Me.lz02 = New System.Windows.Forms.Label
        Me.lz03 = New System.Windows.Forms.Label
        Me.lz13 = New System.Windows.Forms.Label
        Me.lz12 = New System.Windows.Forms.Label
        Me.lz11 = New System.Windows.Forms.Label
        Me.lz10 = New System.Windows.Forms.Label
        Me.iKirikae0 = New System.Windows.Forms.PictureBox
        Me.l3 = New System.Windows.Forms.Label
        Me.bTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lZa = New System.Windows.Forms.Label
        Me.iBack = New System.Windows.Forms.PictureBox
        Me.iKirikae1 = New System.Windows.Forms.PictureBox
        Me.l09 = New System.Windows.Forms.Label
        Me.l08 = New System.Windows.Forms.Label
        Me.paCom = New System.Windows.Forms.Panel
        Me.buMusic = New System.Windows.Forms.Button
        Me.buTuto = New System.Windows.Forms.Button
        Me.busp2 = New System.Windows.Forms.Button
        Me.buSp1 = New System.Windows.Forms.Button
        Me.buSp0 = New System.Windows.Forms.Button
        Me.buSp3 = New System.Windows.Forms.Button
        Me.txtVic = New System.Windows.Forms.TextBox
        Me.buWarEnd = New System.Windows.Forms.Button
        Me.buJ = New System.Windows.Forms.Button
        Me.iPin_Com = New System.Windows.Forms.PictureBox
        Me.lCTime = New System.Windows.Forms.Label
        Me.TimBar = New System.Windows.Forms.PictureBox
        Me.bu_runaway = New System.Windows.Forms.Button
        Me.chkMark1 = New System.Windows.Forms.CheckBox
        Me.chkFInfo = New System.Windows.Forms.CheckBox
        Me.paVs = New System.Windows.Forms.Panel
        Me.lFn14 = New System.Windows.Forms.Label
        Me.iFn14 = New System.Windows.Forms.PictureBox
        Me.lFn11 = New System.Windows.Forms.Label
        Me.iFn11 = New System.Windows.Forms.PictureBox
        Me.lFn10 = New System.Windows.Forms.Label
        Me.iFn10 = New System.Windows.Forms.PictureBox
        Me.lFn13 = New System.Windows.Forms.Label
        Me.iFn13 = New System.Windows.Forms.PictureBox
        Me.lFn12 = New System.Windows.Forms.Label
        Me.iFn12 = New System.Windows.Forms.PictureBox
        Me.lFn00 = New System.Windows.Forms.Label
        Me.iFn00 = New System.Windows.Forms.PictureBox
        Me.lFn03 = New System.Windows.Forms.Label
        Me.iFn03 = New System.Windows.Forms.PictureBox
        Me.lFn04 = New System.Windows.Forms.Label
        Me.iFn04 = New System.Windows.Forms.PictureBox
        Me.lFn01 = New System.Windows.Forms.Label
        Me.iFn01 = New System.Windows.Forms.PictureBox
        Me.lF0 = New System.Windows.Forms.Label
        Me.lF1 = New System.Windows.Forms.Label
        Me.lFn02 = New System.Windows.Forms.Label
        Me.iFn02 = New System.Windows.Forms.PictureBox
        Me.iYuui_w = New System.Windows.Forms.PictureBox
        Me.pFw1 = New System.Windows.Forms.Panel
        Me.iFB14 = New System.Windows.Forms.PictureBox
        Me.iFB13 = New System.Windows.Forms.PictureBox
        Me.iFB12 = New System.Windows.Forms.PictureBox
        Me.iFB11 = New System.Windows.Forms.PictureBox
        Me.iFB10 = New System.Windows.Forms.PictureBox
        Me.pFw0 = New System.Windows.Forms.Panel
        Me.iFB04 = New System.Windows.Forms.PictureBox
        Me.iFB03 = New System.Windows.Forms.PictureBox
        Me.iFB02 = New System.Windows.Forms.PictureBox
        Me.iFB01 = New System.Windows.Forms.PictureBox
        Me.iFB00 = New System.Windows.Forms.PictureBox
        Me.lName1 = New System.Windows.Forms.Label
        Me.lName0 = New System.Windows.Forms.Label
        Me.lTime1 = New System.Windows.Forms.Label
        Me.lTime0 = New System.Windows.Forms.Label
        Me.iLine = New System.Windows.Forms.PictureBox
        Me.iPin = New System.Windows.Forms.PictureBox
        Me.iJBook = New System.Windows.Forms.PictureBox
        Me.paJin = New System.Windows.Forms.Panel
        Me.buNoDispJPa = New System.Windows.Forms.Button
        Me.buAuto = New System.Windows.Forms.Button
        Me.jFn0 = New System.Windows.Forms.PictureBox
        Me.jFn3 = New System.Windows.Forms.PictureBox
        Me.iJin = New System.Windows.Forms.PictureBox
        Me.jFn4 = New System.Windows.Forms.PictureBox
        Me.jFn2 = New System.Windows.Forms.PictureBox
        Me.jFn1 = New System.Windows.Forms.PictureBox
        Me.lSpec = New System.Windows.Forms.Label
        Me.iBar00 = New System.Windows.Forms.PictureBox
        Me.lName00 = New System.Windows.Forms.Label
        Me.dWak0 = New System.Windows.Forms.Label
        Me.dWak1 = New System.Windows.Forms.Label
        Me.dWak2 = New System.Windows.Forms.Label
        Me.l4 = New System.Windows.Forms.Label
        Me.iFace5 = New System.Windows.Forms.PictureBox
        Me.iFace4 = New System.Windows.Forms.PictureBox
        Me.iFace3 = New System.Windows.Forms.PictureBox
        Me.iFace2 = New System.Windows.Forms.PictureBox
        Me.iFace1 = New System.Windows.Forms.PictureBox
        Me.iFace0 = New System.Windows.Forms.PictureBox
        Me.lpName = New System.Windows.Forms.Label
        Me.lFleetJ = New System.Windows.Forms.Label
        Me.iSide = New System.Windows.Forms.PictureBox
        Me.iInfo = New System.Windows.Forms.PictureBox
        CType(Me.iZoom0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iZoom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iKirikae0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iKirikae1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paCom.SuspendLayout()
        CType(Me.iPin_Com, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paVs.SuspendLayout()
        CType(Me.iFn14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFn02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iYuui_w, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pFw1.SuspendLayout()
        CType(Me.iFB14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pFw0.SuspendLayout()
        CType(Me.iFB04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFB00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iPin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iJBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paJin.SuspendLayout()
        CType(Me.jFn0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jFn3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iJin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jFn4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jFn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jFn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBar00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iZoom0
        '
        Me.iZoom0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iZoom0.BackColor = System.Drawing.Color.Transparent
        Me.iZoom0.BackgroundImage = CType(resources.GetObject("iZoom0.BackgroundImage"), System.Drawing.Image)
        Me.iZoom0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iZoom0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iZoom0.Location = New System.Drawing.Point(938, 53)
        Me.iZoom0.Name = "iZoom0"
        Me.iZoom0.Size = New System.Drawing.Size(45, 606)
        Me.iZoom0.TabIndex = 1
        Me.iZoom0.TabStop = False
        Me.iZoom0.Visible = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.White
        Me.buReset.Location = New System.Drawing.Point(671, 53)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(120, 21)
        Me.buReset.TabIndex = 4
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'iZoom1
        '
        Me.iZoom1.BackColor = System.Drawing.Color.Transparent
        Me.iZoom1.BackgroundImage = CType(resources.GetObject("iZoom1.BackgroundImage"), System.Drawing.Image)
        Me.iZoom1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iZoom1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iZoom1.Location = New System.Drawing.Point(1, 53)
        Me.iZoom1.Name = "iZoom1"
        Me.iZoom1.Size = New System.Drawing.Size(45, 561)
        Me.iZoom1.TabIndex = 5
        Me.iZoom1.TabStop = False
        Me.iZoom1.Visible = False
        '
        'l1
        '
        Me.l1.AutoSize = True
        Me.l1.Location = New System.Drawing.Point(71, 72)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(38, 12)
        Me.l1.TabIndex = 6
        Me.l1.Text = "Label1"
        Me.l1.Visible = False
        '
        'l2
        '
        Me.l2.AutoSize = True
        Me.l2.BackColor = System.Drawing.Color.Transparent
        Me.l2.Location = New System.Drawing.Point(71, 101)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(38, 12)
        Me.l2.TabIndex = 7
        Me.l2.Text = "Label2"
        Me.l2.Visible = False
        '
        'lz00
        '
        Me.lz00.BackColor = System.Drawing.Color.Black
        Me.lz00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz00.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz00.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz00.ForeColor = System.Drawing.Color.White
        Me.lz00.Location = New System.Drawing.Point(941, 383)
        Me.lz00.Name = "lz00"
        Me.lz00.Size = New System.Drawing.Size(36, 21)
        Me.lz00.TabIndex = 18
        Me.lz00.Tag = ""
        Me.lz00.Text = "ｘ１"
        Me.lz00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz01
        '
        Me.lz01.BackColor = System.Drawing.Color.Black
        Me.lz01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz01.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz01.ForeColor = System.Drawing.Color.White
        Me.lz01.Location = New System.Drawing.Point(941, 348)
        Me.lz01.Name = "lz01"
        Me.lz01.Size = New System.Drawing.Size(36, 21)
        Me.lz01.TabIndex = 19
        Me.lz01.Tag = ""
        Me.lz01.Text = "ｘ２"
        Me.lz01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz02
        '
        Me.lz02.BackColor = System.Drawing.Color.Black
        Me.lz02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz02.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz02.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz02.ForeColor = System.Drawing.Color.White
        Me.lz02.Location = New System.Drawing.Point(941, 320)
        Me.lz02.Name = "lz02"
        Me.lz02.Size = New System.Drawing.Size(36, 21)
        Me.lz02.TabIndex = 20
        Me.lz02.Tag = ""
        Me.lz02.Text = "ｘ３"
        Me.lz02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz03
        '
        Me.lz03.BackColor = System.Drawing.Color.Black
        Me.lz03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz03.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz03.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz03.ForeColor = System.Drawing.Color.White
        Me.lz03.Location = New System.Drawing.Point(941, 295)
        Me.lz03.Name = "lz03"
        Me.lz03.Size = New System.Drawing.Size(36, 21)
        Me.lz03.TabIndex = 21
        Me.lz03.Tag = ""
        Me.lz03.Text = "ｘ４"
        Me.lz03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz13
        '
        Me.lz13.BackColor = System.Drawing.Color.Black
        Me.lz13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz13.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz13.ForeColor = System.Drawing.Color.White
        Me.lz13.Location = New System.Drawing.Point(9, 304)
        Me.lz13.Name = "lz13"
        Me.lz13.Size = New System.Drawing.Size(36, 21)
        Me.lz13.TabIndex = 25
        Me.lz13.Tag = ""
        Me.lz13.Text = "ｘ４"
        Me.lz13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz12
        '
        Me.lz12.BackColor = System.Drawing.Color.Black
        Me.lz12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz12.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz12.ForeColor = System.Drawing.Color.White
        Me.lz12.Location = New System.Drawing.Point(9, 329)
        Me.lz12.Name = "lz12"
        Me.lz12.Size = New System.Drawing.Size(36, 21)
        Me.lz12.TabIndex = 24
        Me.lz12.Tag = ""
        Me.lz12.Text = "ｘ３"
        Me.lz12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz11
        '
        Me.lz11.BackColor = System.Drawing.Color.Black
        Me.lz11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz11.ForeColor = System.Drawing.Color.White
        Me.lz11.Location = New System.Drawing.Point(9, 357)
        Me.lz11.Name = "lz11"
        Me.lz11.Size = New System.Drawing.Size(36, 21)
        Me.lz11.TabIndex = 23
        Me.lz11.Tag = ""
        Me.lz11.Text = "ｘ２"
        Me.lz11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lz10
        '
        Me.lz10.BackColor = System.Drawing.Color.Black
        Me.lz10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lz10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lz10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lz10.ForeColor = System.Drawing.Color.White
        Me.lz10.Location = New System.Drawing.Point(9, 392)
        Me.lz10.Name = "lz10"
        Me.lz10.Size = New System.Drawing.Size(36, 21)
        Me.lz10.TabIndex = 22
        Me.lz10.Tag = ""
        Me.lz10.Text = "ｘ１"
        Me.lz10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'iKirikae0
        '
        Me.iKirikae0.BackColor = System.Drawing.Color.Black
        Me.iKirikae0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iKirikae0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iKirikae0.Location = New System.Drawing.Point(945, 90)
        Me.iKirikae0.Name = "iKirikae0"
        Me.iKirikae0.Size = New System.Drawing.Size(30, 30)
        Me.iKirikae0.TabIndex = 26
        Me.iKirikae0.TabStop = False
        Me.iKirikae0.Visible = False
        '
        'l3
        '
        Me.l3.AutoSize = True
        Me.l3.BackColor = System.Drawing.Color.Transparent
        Me.l3.Location = New System.Drawing.Point(72, 125)
        Me.l3.Name = "l3"
        Me.l3.Size = New System.Drawing.Size(38, 12)
        Me.l3.TabIndex = 27
        Me.l3.Text = "Label3"
        Me.l3.Visible = False
        '
        'lZa
        '
        Me.lZa.AutoSize = True
        Me.lZa.BackColor = System.Drawing.Color.Transparent
        Me.lZa.Location = New System.Drawing.Point(797, 53)
        Me.lZa.Name = "lZa"
        Me.lZa.Size = New System.Drawing.Size(24, 12)
        Me.lZa.TabIndex = 28
        Me.lZa.Text = "LZa"
        Me.lZa.Visible = False
        '
        'iBack
        '
        Me.iBack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iBack.BackColor = System.Drawing.Color.Transparent
        Me.iBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iBack.Location = New System.Drawing.Point(0, 0)
        Me.iBack.Name = "iBack"
        Me.iBack.Size = New System.Drawing.Size(984, 661)
        Me.iBack.TabIndex = 0
        Me.iBack.TabStop = False
        '
        'iKirikae1
        '
        Me.iKirikae1.BackColor = System.Drawing.Color.Black
        Me.iKirikae1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iKirikae1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iKirikae1.Location = New System.Drawing.Point(6, 90)
        Me.iKirikae1.Name = "iKirikae1"
        Me.iKirikae1.Size = New System.Drawing.Size(30, 30)
        Me.iKirikae1.TabIndex = 29
        Me.iKirikae1.TabStop = False
        Me.iKirikae1.Visible = False
        '
        'l09
        '
        Me.l09.AutoSize = True
        Me.l09.BackColor = System.Drawing.Color.Transparent
        Me.l09.Location = New System.Drawing.Point(58, 388)
        Me.l09.Name = "l09"
        Me.l09.Size = New System.Drawing.Size(38, 12)
        Me.l09.TabIndex = 34
        Me.l09.Text = "Label1"
        Me.l09.Visible = False
        '
        'l08
        '
        Me.l08.AutoSize = True
        Me.l08.BackColor = System.Drawing.Color.Transparent
        Me.l08.Location = New System.Drawing.Point(58, 357)
        Me.l08.Name = "l08"
        Me.l08.Size = New System.Drawing.Size(38, 12)
        Me.l08.TabIndex = 35
        Me.l08.Text = "Label1"
        Me.l08.Visible = False
        '
        'paCom
        '
        Me.paCom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.paCom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paCom.Controls.Add(Me.buMusic)
        Me.paCom.Controls.Add(Me.buTuto)
        Me.paCom.Controls.Add(Me.busp2)
        Me.paCom.Controls.Add(Me.buSp1)
        Me.paCom.Controls.Add(Me.buSp0)
        Me.paCom.Controls.Add(Me.buSp3)
        Me.paCom.Controls.Add(Me.txtVic)
        Me.paCom.Controls.Add(Me.buWarEnd)
        Me.paCom.Controls.Add(Me.buJ)
        Me.paCom.Controls.Add(Me.iPin_Com)
        Me.paCom.Controls.Add(Me.lCTime)
        Me.paCom.Controls.Add(Me.TimBar)
        Me.paCom.Controls.Add(Me.bu_runaway)
        Me.paCom.Controls.Add(Me.chkMark1)
        Me.paCom.Controls.Add(Me.chkFInfo)
        Me.paCom.Location = New System.Drawing.Point(1, 614)
        Me.paCom.Name = "paCom"
        Me.paCom.Size = New System.Drawing.Size(390, 47)
        Me.paCom.TabIndex = 37
        '
        'buMusic
        '
        Me.buMusic.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buMusic.ForeColor = System.Drawing.Color.Black
        Me.buMusic.Location = New System.Drawing.Point(234, 24)
        Me.buMusic.Name = "buMusic"
        Me.buMusic.Size = New System.Drawing.Size(42, 21)
        Me.buMusic.TabIndex = 150
        Me.buMusic.TabStop = False
        Me.buMusic.Text = "選曲"
        Me.buMusic.UseVisualStyleBackColor = False
        '
        'buTuto
        '
        Me.buTuto.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buTuto.ForeColor = System.Drawing.Color.Black
        Me.buTuto.Location = New System.Drawing.Point(234, 3)
        Me.buTuto.Name = "buTuto"
        Me.buTuto.Size = New System.Drawing.Size(42, 21)
        Me.buTuto.TabIndex = 149
        Me.buTuto.TabStop = False
        Me.buTuto.Text = "？"
        Me.buTuto.UseVisualStyleBackColor = False
        '
        'busp2
        '
        Me.busp2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.busp2.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.busp2.ForeColor = System.Drawing.Color.Black
        Me.busp2.Location = New System.Drawing.Point(125, 19)
        Me.busp2.Name = "busp2"
        Me.busp2.Size = New System.Drawing.Size(26, 15)
        Me.busp2.TabIndex = 50
        Me.busp2.TabStop = False
        Me.busp2.Text = "<"
        Me.busp2.UseVisualStyleBackColor = False
        '
        'buSp1
        '
        Me.buSp1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buSp1.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSp1.ForeColor = System.Drawing.Color.Black
        Me.buSp1.Location = New System.Drawing.Point(100, 19)
        Me.buSp1.Name = "buSp1"
        Me.buSp1.Size = New System.Drawing.Size(26, 15)
        Me.buSp1.TabIndex = 49
        Me.buSp1.TabStop = False
        Me.buSp1.Text = "<<"
        Me.buSp1.UseVisualStyleBackColor = False
        '
        'buSp0
        '
        Me.buSp0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buSp0.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSp0.ForeColor = System.Drawing.Color.Black
        Me.buSp0.Location = New System.Drawing.Point(75, 19)
        Me.buSp0.Name = "buSp0"
        Me.buSp0.Size = New System.Drawing.Size(26, 15)
        Me.buSp0.TabIndex = 48
        Me.buSp0.TabStop = False
        Me.buSp0.Text = "<<<"
        Me.buSp0.UseVisualStyleBackColor = False
        '
        'buSp3
        '
        Me.buSp3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buSp3.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSp3.ForeColor = System.Drawing.Color.Black
        Me.buSp3.Location = New System.Drawing.Point(149, 19)
        Me.buSp3.Name = "buSp3"
        Me.buSp3.Size = New System.Drawing.Size(26, 15)
        Me.buSp3.TabIndex = 47
        Me.buSp3.TabStop = False
        Me.buSp3.Text = "■"
        Me.buSp3.UseVisualStyleBackColor = False
        '
        'txtVic
        '
        Me.txtVic.Location = New System.Drawing.Point(260, 27)
        Me.txtVic.Name = "txtVic"
        Me.txtVic.Size = New System.Drawing.Size(24, 19)
        Me.txtVic.TabIndex = 46
        Me.txtVic.TabStop = False
        Me.txtVic.Text = "0"
        '
        'buWarEnd
        '
        Me.buWarEnd.BackColor = System.Drawing.Color.PaleTurquoise
        Me.buWarEnd.Location = New System.Drawing.Point(244, 6)
        Me.buWarEnd.Name = "buWarEnd"
        Me.buWarEnd.Size = New System.Drawing.Size(40, 29)
        Me.buWarEnd.TabIndex = 43
        Me.buWarEnd.TabStop = False
        Me.buWarEnd.Text = "終戦"
        Me.buWarEnd.UseVisualStyleBackColor = False
        '
        'buJ
        '
        Me.buJ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buJ.Font = New System.Drawing.Font("MS UI Gothic", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buJ.ForeColor = System.Drawing.Color.Black
        Me.buJ.Location = New System.Drawing.Point(309, 4)
        Me.buJ.Name = "buJ"
        Me.buJ.Size = New System.Drawing.Size(18, 18)
        Me.buJ.TabIndex = 42
        Me.buJ.TabStop = False
        Me.buJ.Tag = "0"
        Me.buJ.Text = "陣"
        Me.buJ.UseVisualStyleBackColor = False
        Me.buJ.Visible = False
        '
        'iPin_Com
        '
        Me.iPin_Com.BackColor = System.Drawing.Color.Pink
        Me.iPin_Com.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.iPin_Com.Location = New System.Drawing.Point(3, 3)
        Me.iPin_Com.Name = "iPin_Com"
        Me.iPin_Com.Size = New System.Drawing.Size(15, 15)
        Me.iPin_Com.TabIndex = 41
        Me.iPin_Com.TabStop = False
        '
        'lCTime
        '
        Me.lCTime.ForeColor = System.Drawing.Color.White
        Me.lCTime.Location = New System.Drawing.Point(24, 4)
        Me.lCTime.Name = "lCTime"
        Me.lCTime.Size = New System.Drawing.Size(45, 12)
        Me.lCTime.TabIndex = 38
        Me.lCTime.Text = "Speed"
        Me.lCTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimBar
        '
        Me.TimBar.BackColor = System.Drawing.Color.Transparent
        Me.TimBar.BackgroundImage = CType(resources.GetObject("TimBar.BackgroundImage"), System.Drawing.Image)
        Me.TimBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TimBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TimBar.Location = New System.Drawing.Point(75, 3)
        Me.TimBar.Name = "TimBar"
        Me.TimBar.Size = New System.Drawing.Size(100, 15)
        Me.TimBar.TabIndex = 37
        Me.TimBar.TabStop = False
        '
        'bu_runaway
        '
        Me.bu_runaway.BackColor = System.Drawing.Color.PaleTurquoise
        Me.bu_runaway.ForeColor = System.Drawing.Color.Black
        Me.bu_runaway.Location = New System.Drawing.Point(188, 3)
        Me.bu_runaway.Name = "bu_runaway"
        Me.bu_runaway.Size = New System.Drawing.Size(40, 40)
        Me.bu_runaway.TabIndex = 36
        Me.bu_runaway.TabStop = False
        Me.bu_runaway.Text = "撤退"
        Me.bu_runaway.UseVisualStyleBackColor = False
        '
        'chkMark1
        '
        Me.chkMark1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMark1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkMark1.Checked = True
        Me.chkMark1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMark1.ForeColor = System.Drawing.Color.Black
        Me.chkMark1.Location = New System.Drawing.Point(311, 24)
        Me.chkMark1.Name = "chkMark1"
        Me.chkMark1.Size = New System.Drawing.Size(71, 20)
        Me.chkMark1.TabIndex = 1
        Me.chkMark1.TabStop = False
        Me.chkMark1.Text = "戦隊目標"
        Me.chkMark1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMark1.UseVisualStyleBackColor = False
        Me.chkMark1.Visible = False
        '
        'chkFInfo
        '
        Me.chkFInfo.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkFInfo.Checked = True
        Me.chkFInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFInfo.ForeColor = System.Drawing.Color.Black
        Me.chkFInfo.Location = New System.Drawing.Point(311, 2)
        Me.chkFInfo.Name = "chkFInfo"
        Me.chkFInfo.Size = New System.Drawing.Size(71, 20)
        Me.chkFInfo.TabIndex = 0
        Me.chkFInfo.TabStop = False
        Me.chkFInfo.Text = "戦隊情報"
        Me.chkFInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkFInfo.UseVisualStyleBackColor = False
        Me.chkFInfo.Visible = False
        '
        'paVs
        '
        Me.paVs.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.paVs.BackColor = System.Drawing.Color.Transparent
        Me.paVs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.paVs.Controls.Add(Me.lFn14)
        Me.paVs.Controls.Add(Me.iFn14)
        Me.paVs.Controls.Add(Me.lFn11)
        Me.paVs.Controls.Add(Me.iFn11)
        Me.paVs.Controls.Add(Me.lFn10)
        Me.paVs.Controls.Add(Me.iFn10)
        Me.paVs.Controls.Add(Me.lFn13)
        Me.paVs.Controls.Add(Me.iFn13)
        Me.paVs.Controls.Add(Me.lFn12)
        Me.paVs.Controls.Add(Me.iFn12)
        Me.paVs.Controls.Add(Me.lFn00)
        Me.paVs.Controls.Add(Me.iFn00)
        Me.paVs.Controls.Add(Me.lFn03)
        Me.paVs.Controls.Add(Me.iFn03)
        Me.paVs.Controls.Add(Me.lFn04)
        Me.paVs.Controls.Add(Me.iFn04)
        Me.paVs.Controls.Add(Me.lFn01)
        Me.paVs.Controls.Add(Me.iFn01)
        Me.paVs.Controls.Add(Me.lF0)
        Me.paVs.Controls.Add(Me.lF1)
        Me.paVs.Controls.Add(Me.lFn02)
        Me.paVs.Controls.Add(Me.iFn02)
        Me.paVs.Controls.Add(Me.iYuui_w)
        Me.paVs.Controls.Add(Me.pFw1)
        Me.paVs.Controls.Add(Me.pFw0)
        Me.paVs.Controls.Add(Me.lName1)
        Me.paVs.Controls.Add(Me.lName0)
        Me.paVs.Controls.Add(Me.lTime1)
        Me.paVs.Controls.Add(Me.lTime0)
        Me.paVs.Controls.Add(Me.iLine)
        Me.paVs.Controls.Add(Me.iPin)
        Me.paVs.Location = New System.Drawing.Point(1, 0)
        Me.paVs.Name = "paVs"
        Me.paVs.Size = New System.Drawing.Size(983, 54)
        Me.paVs.TabIndex = 38
        Me.paVs.Visible = False
        '
        'lFn14
        '
        Me.lFn14.BackColor = System.Drawing.Color.Transparent
        Me.lFn14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn14.ForeColor = System.Drawing.Color.White
        Me.lFn14.Location = New System.Drawing.Point(765, 31)
        Me.lFn14.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn14.Name = "lFn14"
        Me.lFn14.Size = New System.Drawing.Size(51, 10)
        Me.lFn14.TabIndex = 200
        Me.lFn14.Text = "15,000隻"
        Me.lFn14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn14
        '
        Me.iFn14.BackColor = System.Drawing.Color.Transparent
        Me.iFn14.BackgroundImage = CType(resources.GetObject("iFn14.BackgroundImage"), System.Drawing.Image)
        Me.iFn14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn14.Location = New System.Drawing.Point(755, 31)
        Me.iFn14.Name = "iFn14"
        Me.iFn14.Size = New System.Drawing.Size(9, 9)
        Me.iFn14.TabIndex = 199
        Me.iFn14.TabStop = False
        '
        'lFn11
        '
        Me.lFn11.BackColor = System.Drawing.Color.Transparent
        Me.lFn11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn11.ForeColor = System.Drawing.Color.White
        Me.lFn11.Location = New System.Drawing.Point(573, 31)
        Me.lFn11.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn11.Name = "lFn11"
        Me.lFn11.Size = New System.Drawing.Size(51, 10)
        Me.lFn11.TabIndex = 198
        Me.lFn11.Text = "15,000隻"
        Me.lFn11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn11
        '
        Me.iFn11.BackColor = System.Drawing.Color.Transparent
        Me.iFn11.BackgroundImage = CType(resources.GetObject("iFn11.BackgroundImage"), System.Drawing.Image)
        Me.iFn11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn11.Location = New System.Drawing.Point(563, 31)
        Me.iFn11.Name = "iFn11"
        Me.iFn11.Size = New System.Drawing.Size(9, 9)
        Me.iFn11.TabIndex = 197
        Me.iFn11.TabStop = False
        '
        'lFn10
        '
        Me.lFn10.BackColor = System.Drawing.Color.Transparent
        Me.lFn10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn10.ForeColor = System.Drawing.Color.White
        Me.lFn10.Location = New System.Drawing.Point(507, 31)
        Me.lFn10.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn10.Name = "lFn10"
        Me.lFn10.Size = New System.Drawing.Size(51, 10)
        Me.lFn10.TabIndex = 196
        Me.lFn10.Text = "15,000隻"
        Me.lFn10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn10
        '
        Me.iFn10.BackColor = System.Drawing.Color.Transparent
        Me.iFn10.BackgroundImage = CType(resources.GetObject("iFn10.BackgroundImage"), System.Drawing.Image)
        Me.iFn10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn10.Location = New System.Drawing.Point(497, 31)
        Me.iFn10.Name = "iFn10"
        Me.iFn10.Size = New System.Drawing.Size(9, 9)
        Me.iFn10.TabIndex = 195
        Me.iFn10.TabStop = False
        '
        'lFn13
        '
        Me.lFn13.BackColor = System.Drawing.Color.Transparent
        Me.lFn13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn13.ForeColor = System.Drawing.Color.White
        Me.lFn13.Location = New System.Drawing.Point(701, 31)
        Me.lFn13.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn13.Name = "lFn13"
        Me.lFn13.Size = New System.Drawing.Size(51, 10)
        Me.lFn13.TabIndex = 194
        Me.lFn13.Text = "15,000隻"
        Me.lFn13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn13
        '
        Me.iFn13.BackColor = System.Drawing.Color.Transparent
        Me.iFn13.BackgroundImage = CType(resources.GetObject("iFn13.BackgroundImage"), System.Drawing.Image)
        Me.iFn13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn13.Location = New System.Drawing.Point(691, 31)
        Me.iFn13.Name = "iFn13"
        Me.iFn13.Size = New System.Drawing.Size(9, 9)
        Me.iFn13.TabIndex = 193
        Me.iFn13.TabStop = False
        '
        'lFn12
        '
        Me.lFn12.BackColor = System.Drawing.Color.Transparent
        Me.lFn12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn12.ForeColor = System.Drawing.Color.White
        Me.lFn12.Location = New System.Drawing.Point(637, 31)
        Me.lFn12.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn12.Name = "lFn12"
        Me.lFn12.Size = New System.Drawing.Size(51, 10)
        Me.lFn12.TabIndex = 192
        Me.lFn12.Text = "15,000隻"
        Me.lFn12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn12
        '
        Me.iFn12.BackColor = System.Drawing.Color.Transparent
        Me.iFn12.BackgroundImage = CType(resources.GetObject("iFn12.BackgroundImage"), System.Drawing.Image)
        Me.iFn12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn12.Location = New System.Drawing.Point(627, 31)
        Me.iFn12.Name = "iFn12"
        Me.iFn12.Size = New System.Drawing.Size(9, 9)
        Me.iFn12.TabIndex = 191
        Me.iFn12.TabStop = False
        '
        'lFn00
        '
        Me.lFn00.BackColor = System.Drawing.Color.Transparent
        Me.lFn00.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn00.ForeColor = System.Drawing.Color.White
        Me.lFn00.Location = New System.Drawing.Point(434, 31)
        Me.lFn00.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn00.Name = "lFn00"
        Me.lFn00.Size = New System.Drawing.Size(51, 10)
        Me.lFn00.TabIndex = 190
        Me.lFn00.Text = "15,000隻"
        Me.lFn00.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn00
        '
        Me.iFn00.BackColor = System.Drawing.Color.Transparent
        Me.iFn00.BackgroundImage = CType(resources.GetObject("iFn00.BackgroundImage"), System.Drawing.Image)
        Me.iFn00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn00.Location = New System.Drawing.Point(424, 31)
        Me.iFn00.Name = "iFn00"
        Me.iFn00.Size = New System.Drawing.Size(9, 9)
        Me.iFn00.TabIndex = 189
        Me.iFn00.TabStop = False
        '
        'lFn03
        '
        Me.lFn03.BackColor = System.Drawing.Color.Transparent
        Me.lFn03.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn03.ForeColor = System.Drawing.Color.White
        Me.lFn03.Location = New System.Drawing.Point(242, 31)
        Me.lFn03.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn03.Name = "lFn03"
        Me.lFn03.Size = New System.Drawing.Size(51, 10)
        Me.lFn03.TabIndex = 188
        Me.lFn03.Text = "15,000隻"
        Me.lFn03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn03
        '
        Me.iFn03.BackColor = System.Drawing.Color.Transparent
        Me.iFn03.BackgroundImage = CType(resources.GetObject("iFn03.BackgroundImage"), System.Drawing.Image)
        Me.iFn03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn03.Location = New System.Drawing.Point(232, 31)
        Me.iFn03.Name = "iFn03"
        Me.iFn03.Size = New System.Drawing.Size(9, 9)
        Me.iFn03.TabIndex = 187
        Me.iFn03.TabStop = False
        '
        'lFn04
        '
        Me.lFn04.BackColor = System.Drawing.Color.Transparent
        Me.lFn04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn04.ForeColor = System.Drawing.Color.White
        Me.lFn04.Location = New System.Drawing.Point(176, 31)
        Me.lFn04.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn04.Name = "lFn04"
        Me.lFn04.Size = New System.Drawing.Size(51, 10)
        Me.lFn04.TabIndex = 186
        Me.lFn04.Text = "15,000隻"
        Me.lFn04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn04
        '
        Me.iFn04.BackColor = System.Drawing.Color.Transparent
        Me.iFn04.BackgroundImage = CType(resources.GetObject("iFn04.BackgroundImage"), System.Drawing.Image)
        Me.iFn04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn04.Location = New System.Drawing.Point(166, 31)
        Me.iFn04.Name = "iFn04"
        Me.iFn04.Size = New System.Drawing.Size(9, 9)
        Me.iFn04.TabIndex = 185
        Me.iFn04.TabStop = False
        '
        'lFn01
        '
        Me.lFn01.BackColor = System.Drawing.Color.Transparent
        Me.lFn01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn01.ForeColor = System.Drawing.Color.White
        Me.lFn01.Location = New System.Drawing.Point(370, 31)
        Me.lFn01.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn01.Name = "lFn01"
        Me.lFn01.Size = New System.Drawing.Size(51, 10)
        Me.lFn01.TabIndex = 184
        Me.lFn01.Text = "15,000隻"
        Me.lFn01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn01
        '
        Me.iFn01.BackColor = System.Drawing.Color.Transparent
        Me.iFn01.BackgroundImage = CType(resources.GetObject("iFn01.BackgroundImage"), System.Drawing.Image)
        Me.iFn01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn01.Location = New System.Drawing.Point(360, 31)
        Me.iFn01.Name = "iFn01"
        Me.iFn01.Size = New System.Drawing.Size(9, 9)
        Me.iFn01.TabIndex = 183
        Me.iFn01.TabStop = False
        '
        'lF0
        '
        Me.lF0.BackColor = System.Drawing.Color.Transparent
        Me.lF0.ForeColor = System.Drawing.Color.White
        Me.lF0.Location = New System.Drawing.Point(46, 17)
        Me.lF0.Margin = New System.Windows.Forms.Padding(0)
        Me.lF0.Name = "lF0"
        Me.lF0.Size = New System.Drawing.Size(50, 12)
        Me.lF0.TabIndex = 181
        Me.lF0.Text = "75,000隻"
        Me.lF0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lF1
        '
        Me.lF1.BackColor = System.Drawing.Color.Transparent
        Me.lF1.ForeColor = System.Drawing.Color.White
        Me.lF1.Location = New System.Drawing.Point(882, 17)
        Me.lF1.Margin = New System.Windows.Forms.Padding(0)
        Me.lF1.Name = "lF1"
        Me.lF1.Size = New System.Drawing.Size(50, 12)
        Me.lF1.TabIndex = 182
        Me.lF1.Text = "75,000隻"
        Me.lF1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lFn02
        '
        Me.lFn02.BackColor = System.Drawing.Color.Transparent
        Me.lFn02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFn02.ForeColor = System.Drawing.Color.White
        Me.lFn02.Location = New System.Drawing.Point(306, 31)
        Me.lFn02.Margin = New System.Windows.Forms.Padding(0)
        Me.lFn02.Name = "lFn02"
        Me.lFn02.Size = New System.Drawing.Size(51, 10)
        Me.lFn02.TabIndex = 180
        Me.lFn02.Text = "15,000隻"
        Me.lFn02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iFn02
        '
        Me.iFn02.BackColor = System.Drawing.Color.Transparent
        Me.iFn02.BackgroundImage = CType(resources.GetObject("iFn02.BackgroundImage"), System.Drawing.Image)
        Me.iFn02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFn02.Location = New System.Drawing.Point(296, 31)
        Me.iFn02.Name = "iFn02"
        Me.iFn02.Size = New System.Drawing.Size(9, 9)
        Me.iFn02.TabIndex = 179
        Me.iFn02.TabStop = False
        '
        'iYuui_w
        '
        Me.iYuui_w.BackColor = System.Drawing.Color.Transparent
        Me.iYuui_w.Location = New System.Drawing.Point(222, 18)
        Me.iYuui_w.Name = "iYuui_w"
        Me.iYuui_w.Size = New System.Drawing.Size(534, 10)
        Me.iYuui_w.TabIndex = 178
        Me.iYuui_w.TabStop = False
        '
        'pFw1
        '
        Me.pFw1.BackgroundImage = CType(resources.GetObject("pFw1.BackgroundImage"), System.Drawing.Image)
        Me.pFw1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pFw1.Controls.Add(Me.iFB14)
        Me.pFw1.Controls.Add(Me.iFB13)
        Me.pFw1.Controls.Add(Me.iFB12)
        Me.pFw1.Controls.Add(Me.iFB11)
        Me.pFw1.Controls.Add(Me.iFB10)
        Me.pFw1.Location = New System.Drawing.Point(490, 42)
        Me.pFw1.Name = "pFw1"
        Me.pFw1.Size = New System.Drawing.Size(488, 6)
        Me.pFw1.TabIndex = 177
        '
        'iFB14
        '
        Me.iFB14.BackColor = System.Drawing.Color.Black
        Me.iFB14.BackgroundImage = CType(resources.GetObject("iFB14.BackgroundImage"), System.Drawing.Image)
        Me.iFB14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB14.Location = New System.Drawing.Point(250, 0)
        Me.iFB14.Name = "iFB14"
        Me.iFB14.Size = New System.Drawing.Size(50, 6)
        Me.iFB14.TabIndex = 23
        Me.iFB14.TabStop = False
        '
        'iFB13
        '
        Me.iFB13.BackColor = System.Drawing.Color.Black
        Me.iFB13.BackgroundImage = CType(resources.GetObject("iFB13.BackgroundImage"), System.Drawing.Image)
        Me.iFB13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB13.Location = New System.Drawing.Point(150, 0)
        Me.iFB13.Name = "iFB13"
        Me.iFB13.Size = New System.Drawing.Size(50, 6)
        Me.iFB13.TabIndex = 22
        Me.iFB13.TabStop = False
        '
        'iFB12
        '
        Me.iFB12.BackColor = System.Drawing.Color.Black
        Me.iFB12.BackgroundImage = CType(resources.GetObject("iFB12.BackgroundImage"), System.Drawing.Image)
        Me.iFB12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB12.Location = New System.Drawing.Point(100, 0)
        Me.iFB12.Name = "iFB12"
        Me.iFB12.Size = New System.Drawing.Size(50, 6)
        Me.iFB12.TabIndex = 21
        Me.iFB12.TabStop = False
        '
        'iFB11
        '
        Me.iFB11.BackColor = System.Drawing.Color.Black
        Me.iFB11.BackgroundImage = CType(resources.GetObject("iFB11.BackgroundImage"), System.Drawing.Image)
        Me.iFB11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB11.Location = New System.Drawing.Point(50, 0)
        Me.iFB11.Name = "iFB11"
        Me.iFB11.Size = New System.Drawing.Size(50, 6)
        Me.iFB11.TabIndex = 20
        Me.iFB11.TabStop = False
        '
        'iFB10
        '
        Me.iFB10.BackColor = System.Drawing.Color.Black
        Me.iFB10.BackgroundImage = CType(resources.GetObject("iFB10.BackgroundImage"), System.Drawing.Image)
        Me.iFB10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB10.Location = New System.Drawing.Point(0, 0)
        Me.iFB10.Name = "iFB10"
        Me.iFB10.Size = New System.Drawing.Size(50, 6)
        Me.iFB10.TabIndex = 19
        Me.iFB10.TabStop = False
        '
        'pFw0
        '
        Me.pFw0.BackgroundImage = CType(resources.GetObject("pFw0.BackgroundImage"), System.Drawing.Image)
        Me.pFw0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pFw0.Controls.Add(Me.iFB04)
        Me.pFw0.Controls.Add(Me.iFB03)
        Me.pFw0.Controls.Add(Me.iFB02)
        Me.pFw0.Controls.Add(Me.iFB01)
        Me.pFw0.Controls.Add(Me.iFB00)
        Me.pFw0.Location = New System.Drawing.Point(1, 42)
        Me.pFw0.Name = "pFw0"
        Me.pFw0.Size = New System.Drawing.Size(488, 6)
        Me.pFw0.TabIndex = 176
        '
        'iFB04
        '
        Me.iFB04.BackColor = System.Drawing.Color.Black
        Me.iFB04.BackgroundImage = CType(resources.GetObject("iFB04.BackgroundImage"), System.Drawing.Image)
        Me.iFB04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB04.Location = New System.Drawing.Point(200, 0)
        Me.iFB04.Name = "iFB04"
        Me.iFB04.Size = New System.Drawing.Size(50, 6)
        Me.iFB04.TabIndex = 23
        Me.iFB04.TabStop = False
        '
        'iFB03
        '
        Me.iFB03.BackColor = System.Drawing.Color.Black
        Me.iFB03.BackgroundImage = CType(resources.GetObject("iFB03.BackgroundImage"), System.Drawing.Image)
        Me.iFB03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB03.Location = New System.Drawing.Point(250, 0)
        Me.iFB03.Name = "iFB03"
        Me.iFB03.Size = New System.Drawing.Size(50, 6)
        Me.iFB03.TabIndex = 22
        Me.iFB03.TabStop = False
        '
        'iFB02
        '
        Me.iFB02.BackColor = System.Drawing.Color.Black
        Me.iFB02.BackgroundImage = CType(resources.GetObject("iFB02.BackgroundImage"), System.Drawing.Image)
        Me.iFB02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB02.Location = New System.Drawing.Point(300, 0)
        Me.iFB02.Name = "iFB02"
        Me.iFB02.Size = New System.Drawing.Size(50, 6)
        Me.iFB02.TabIndex = 21
        Me.iFB02.TabStop = False
        '
        'iFB01
        '
        Me.iFB01.BackColor = System.Drawing.Color.Black
        Me.iFB01.BackgroundImage = CType(resources.GetObject("iFB01.BackgroundImage"), System.Drawing.Image)
        Me.iFB01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB01.Location = New System.Drawing.Point(350, 0)
        Me.iFB01.Name = "iFB01"
        Me.iFB01.Size = New System.Drawing.Size(50, 6)
        Me.iFB01.TabIndex = 20
        Me.iFB01.TabStop = False
        '
        'iFB00
        '
        Me.iFB00.BackColor = System.Drawing.Color.Black
        Me.iFB00.BackgroundImage = CType(resources.GetObject("iFB00.BackgroundImage"), System.Drawing.Image)
        Me.iFB00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFB00.Location = New System.Drawing.Point(400, 0)
        Me.iFB00.Name = "iFB00"
        Me.iFB00.Size = New System.Drawing.Size(50, 6)
        Me.iFB00.TabIndex = 19
        Me.iFB00.TabStop = False
        '
        'lName1
        '
        Me.lName1.BackColor = System.Drawing.Color.Transparent
        Me.lName1.ForeColor = System.Drawing.Color.White
        Me.lName1.Location = New System.Drawing.Point(759, 17)
        Me.lName1.Margin = New System.Windows.Forms.Padding(0)
        Me.lName1.Name = "lName1"
        Me.lName1.Size = New System.Drawing.Size(120, 12)
        Me.lName1.TabIndex = 174
        Me.lName1.Text = "ローエングラム８９０１軍"
        Me.lName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lName0
        '
        Me.lName0.BackColor = System.Drawing.Color.Transparent
        Me.lName0.ForeColor = System.Drawing.Color.White
        Me.lName0.Location = New System.Drawing.Point(99, 17)
        Me.lName0.Margin = New System.Windows.Forms.Padding(0)
        Me.lName0.Name = "lName0"
        Me.lName0.Size = New System.Drawing.Size(120, 12)
        Me.lName0.TabIndex = 173
        Me.lName0.Text = "ファーレンハイト９０１軍"
        Me.lName0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lTime1
        '
        Me.lTime1.BackColor = System.Drawing.Color.Transparent
        Me.lTime1.ForeColor = System.Drawing.Color.White
        Me.lTime1.Location = New System.Drawing.Point(222, 2)
        Me.lTime1.Margin = New System.Windows.Forms.Padding(0)
        Me.lTime1.Name = "lTime1"
        Me.lTime1.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lTime1.Size = New System.Drawing.Size(250, 12)
        Me.lTime1.TabIndex = 172
        Me.lTime1.Text = "現在時刻　帝国暦0487年　12月31日　17:00"
        Me.lTime1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lTime0
        '
        Me.lTime0.BackColor = System.Drawing.Color.Transparent
        Me.lTime0.ForeColor = System.Drawing.Color.White
        Me.lTime0.Location = New System.Drawing.Point(19, 2)
        Me.lTime0.Margin = New System.Windows.Forms.Padding(0)
        Me.lTime0.Name = "lTime0"
        Me.lTime0.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lTime0.Size = New System.Drawing.Size(200, 12)
        Me.lTime0.TabIndex = 171
        Me.lTime0.Text = "開戦時刻　帝国暦0487年　12月31日"
        '
        'iLine
        '
        Me.iLine.BackgroundImage = CType(resources.GetObject("iLine.BackgroundImage"), System.Drawing.Image)
        Me.iLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iLine.Location = New System.Drawing.Point(489, -2)
        Me.iLine.Name = "iLine"
        Me.iLine.Size = New System.Drawing.Size(1, 100)
        Me.iLine.TabIndex = 175
        Me.iLine.TabStop = False
        '
        'iPin
        '
        Me.iPin.BackColor = System.Drawing.Color.Pink
        Me.iPin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.iPin.Location = New System.Drawing.Point(2, 2)
        Me.iPin.Name = "iPin"
        Me.iPin.Size = New System.Drawing.Size(15, 15)
        Me.iPin.TabIndex = 37
        Me.iPin.TabStop = False
        '
        'iJBook
        '
        Me.iJBook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iJBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iJBook.Location = New System.Drawing.Point(463, 637)
        Me.iJBook.Name = "iJBook"
        Me.iJBook.Size = New System.Drawing.Size(300, 24)
        Me.iJBook.TabIndex = 39
        Me.iJBook.TabStop = False
        Me.iJBook.Visible = False
        '
        'paJin
        '
        Me.paJin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paJin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paJin.Controls.Add(Me.buNoDispJPa)
        Me.paJin.Controls.Add(Me.buAuto)
        Me.paJin.Controls.Add(Me.jFn0)
        Me.paJin.Controls.Add(Me.jFn3)
        Me.paJin.Controls.Add(Me.iJin)
        Me.paJin.Controls.Add(Me.jFn4)
        Me.paJin.Controls.Add(Me.jFn2)
        Me.paJin.Controls.Add(Me.jFn1)
        Me.paJin.Location = New System.Drawing.Point(764, 467)
        Me.paJin.Name = "paJin"
        Me.paJin.Size = New System.Drawing.Size(173, 194)
        Me.paJin.TabIndex = 41
        Me.paJin.Visible = False
        '
        'buNoDispJPa
        '
        Me.buNoDispJPa.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buNoDispJPa.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buNoDispJPa.ForeColor = System.Drawing.Color.Black
        Me.buNoDispJPa.Location = New System.Drawing.Point(144, 2)
        Me.buNoDispJPa.Name = "buNoDispJPa"
        Me.buNoDispJPa.Size = New System.Drawing.Size(24, 21)
        Me.buNoDispJPa.TabIndex = 196
        Me.buNoDispJPa.TabStop = False
        Me.buNoDispJPa.Text = "▼"
        Me.buNoDispJPa.UseVisualStyleBackColor = False
        '
        'buAuto
        '
        Me.buAuto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAuto.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAuto.ForeColor = System.Drawing.Color.Black
        Me.buAuto.Location = New System.Drawing.Point(102, 2)
        Me.buAuto.Name = "buAuto"
        Me.buAuto.Size = New System.Drawing.Size(36, 21)
        Me.buAuto.TabIndex = 195
        Me.buAuto.TabStop = False
        Me.buAuto.Tag = "0"
        Me.buAuto.Text = "委任"
        Me.buAuto.UseVisualStyleBackColor = False
        '
        'jFn0
        '
        Me.jFn0.BackColor = System.Drawing.Color.Transparent
        Me.jFn0.BackgroundImage = CType(resources.GetObject("jFn0.BackgroundImage"), System.Drawing.Image)
        Me.jFn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.jFn0.Location = New System.Drawing.Point(4, 9)
        Me.jFn0.Name = "jFn0"
        Me.jFn0.Size = New System.Drawing.Size(9, 9)
        Me.jFn0.TabIndex = 194
        Me.jFn0.TabStop = False
        '
        'jFn3
        '
        Me.jFn3.BackColor = System.Drawing.Color.Transparent
        Me.jFn3.BackgroundImage = CType(resources.GetObject("jFn3.BackgroundImage"), System.Drawing.Image)
        Me.jFn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.jFn3.Location = New System.Drawing.Point(49, 9)
        Me.jFn3.Name = "jFn3"
        Me.jFn3.Size = New System.Drawing.Size(9, 9)
        Me.jFn3.TabIndex = 193
        Me.jFn3.TabStop = False
        '
        'iJin
        '
        Me.iJin.BackColor = System.Drawing.Color.Black
        Me.iJin.BackgroundImage = CType(resources.GetObject("iJin.BackgroundImage"), System.Drawing.Image)
        Me.iJin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iJin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iJin.Location = New System.Drawing.Point(3, 24)
        Me.iJin.Name = "iJin"
        Me.iJin.Size = New System.Drawing.Size(165, 165)
        Me.iJin.TabIndex = 44
        Me.iJin.TabStop = False
        '
        'jFn4
        '
        Me.jFn4.BackColor = System.Drawing.Color.Transparent
        Me.jFn4.BackgroundImage = CType(resources.GetObject("jFn4.BackgroundImage"), System.Drawing.Image)
        Me.jFn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.jFn4.Location = New System.Drawing.Point(64, 9)
        Me.jFn4.Name = "jFn4"
        Me.jFn4.Size = New System.Drawing.Size(9, 9)
        Me.jFn4.TabIndex = 192
        Me.jFn4.TabStop = False
        '
        'jFn2
        '
        Me.jFn2.BackColor = System.Drawing.Color.Transparent
        Me.jFn2.BackgroundImage = CType(resources.GetObject("jFn2.BackgroundImage"), System.Drawing.Image)
        Me.jFn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.jFn2.Location = New System.Drawing.Point(34, 9)
        Me.jFn2.Name = "jFn2"
        Me.jFn2.Size = New System.Drawing.Size(9, 9)
        Me.jFn2.TabIndex = 190
        Me.jFn2.TabStop = False
        '
        'jFn1
        '
        Me.jFn1.BackColor = System.Drawing.Color.Transparent
        Me.jFn1.BackgroundImage = CType(resources.GetObject("jFn1.BackgroundImage"), System.Drawing.Image)
        Me.jFn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.jFn1.Location = New System.Drawing.Point(19, 9)
        Me.jFn1.Name = "jFn1"
        Me.jFn1.Size = New System.Drawing.Size(9, 9)
        Me.jFn1.TabIndex = 191
        Me.jFn1.TabStop = False
        '
        'lSpec
        '
        Me.lSpec.AutoSize = True
        Me.lSpec.BackColor = System.Drawing.Color.Transparent
        Me.lSpec.Location = New System.Drawing.Point(797, 101)
        Me.lSpec.Name = "lSpec"
        Me.lSpec.Size = New System.Drawing.Size(33, 12)
        Me.lSpec.TabIndex = 42
        Me.lSpec.Text = "lSpec"
        Me.lSpec.Visible = False
        '
        'iBar00
        '
        Me.iBar00.BackColor = System.Drawing.Color.Transparent
        Me.iBar00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iBar00.Location = New System.Drawing.Point(835, 413)
        Me.iBar00.Name = "iBar00"
        Me.iBar00.Size = New System.Drawing.Size(100, 10)
        Me.iBar00.TabIndex = 31
        Me.iBar00.TabStop = False
        Me.iBar00.Tag = "0"
        Me.iBar00.Visible = False
        '
        'lName00
        '
        Me.lName00.AutoSize = True
        Me.lName00.BackColor = System.Drawing.Color.Transparent
        Me.lName00.Location = New System.Drawing.Point(833, 398)
        Me.lName00.Name = "lName00"
        Me.lName00.Size = New System.Drawing.Size(100, 12)
        Me.lName00.TabIndex = 30
        Me.lName00.Tag = "0"
        Me.lName00.Text = "第1　アシュレイ艦隊"
        Me.lName00.Visible = False
        '
        'dWak0
        '
        Me.dWak0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dWak0.BackColor = System.Drawing.Color.LightGray
        Me.dWak0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dWak0.ForeColor = System.Drawing.Color.DarkGray
        Me.dWak0.Location = New System.Drawing.Point(477, 0)
        Me.dWak0.Name = "dWak0"
        Me.dWak0.Size = New System.Drawing.Size(30, 8)
        Me.dWak0.TabIndex = 43
        Me.dWak0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dWak1
        '
        Me.dWak1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dWak1.BackColor = System.Drawing.Color.LightGray
        Me.dWak1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dWak1.ForeColor = System.Drawing.Color.DarkGray
        Me.dWak1.Location = New System.Drawing.Point(150, 652)
        Me.dWak1.Name = "dWak1"
        Me.dWak1.Size = New System.Drawing.Size(30, 8)
        Me.dWak1.TabIndex = 44
        Me.dWak1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dWak2
        '
        Me.dWak2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dWak2.BackColor = System.Drawing.Color.LightGray
        Me.dWak2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dWak2.ForeColor = System.Drawing.Color.DarkGray
        Me.dWak2.Location = New System.Drawing.Point(975, 315)
        Me.dWak2.Name = "dWak2"
        Me.dWak2.Size = New System.Drawing.Size(8, 30)
        Me.dWak2.TabIndex = 46
        Me.dWak2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'l4
        '
        Me.l4.AutoSize = True
        Me.l4.BackColor = System.Drawing.Color.Transparent
        Me.l4.Location = New System.Drawing.Point(72, 240)
        Me.l4.Name = "l4"
        Me.l4.Size = New System.Drawing.Size(38, 12)
        Me.l4.TabIndex = 47
        Me.l4.Text = "Label4"
        Me.l4.Visible = False
        '
        'iFace5
        '
        Me.iFace5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace5.Location = New System.Drawing.Point(529, 595)
        Me.iFace5.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace5.Name = "iFace5"
        Me.iFace5.Size = New System.Drawing.Size(33, 42)
        Me.iFace5.TabIndex = 249
        Me.iFace5.TabStop = False
        Me.iFace5.Tag = ""
        Me.iFace5.Visible = False
        '
        'iFace4
        '
        Me.iFace4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace4.Location = New System.Drawing.Point(562, 595)
        Me.iFace4.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace4.Name = "iFace4"
        Me.iFace4.Size = New System.Drawing.Size(33, 42)
        Me.iFace4.TabIndex = 248
        Me.iFace4.TabStop = False
        Me.iFace4.Tag = ""
        Me.iFace4.Visible = False
        '
        'iFace3
        '
        Me.iFace3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace3.Location = New System.Drawing.Point(595, 586)
        Me.iFace3.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace3.Name = "iFace3"
        Me.iFace3.Size = New System.Drawing.Size(40, 51)
        Me.iFace3.TabIndex = 247
        Me.iFace3.TabStop = False
        Me.iFace3.Tag = ""
        Me.iFace3.Visible = False
        '
        'iFace2
        '
        Me.iFace2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace2.Location = New System.Drawing.Point(635, 586)
        Me.iFace2.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace2.Name = "iFace2"
        Me.iFace2.Size = New System.Drawing.Size(40, 51)
        Me.iFace2.TabIndex = 246
        Me.iFace2.TabStop = False
        Me.iFace2.Tag = ""
        Me.iFace2.Visible = False
        '
        'iFace1
        '
        Me.iFace1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace1.Location = New System.Drawing.Point(675, 586)
        Me.iFace1.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace1.Name = "iFace1"
        Me.iFace1.Size = New System.Drawing.Size(40, 51)
        Me.iFace1.TabIndex = 245
        Me.iFace1.TabStop = False
        Me.iFace1.Tag = ""
        Me.iFace1.Visible = False
        '
        'iFace0
        '
        Me.iFace0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iFace0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace0.Location = New System.Drawing.Point(715, 576)
        Me.iFace0.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace0.Name = "iFace0"
        Me.iFace0.Size = New System.Drawing.Size(48, 61)
        Me.iFace0.TabIndex = 244
        Me.iFace0.TabStop = False
        Me.iFace0.Tag = ""
        Me.iFace0.Visible = False
        '
        'lpName
        '
        Me.lpName.AutoSize = True
        Me.lpName.BackColor = System.Drawing.Color.SeaShell
        Me.lpName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lpName.ForeColor = System.Drawing.Color.Black
        Me.lpName.Location = New System.Drawing.Point(424, 492)
        Me.lpName.Name = "lpName"
        Me.lpName.Size = New System.Drawing.Size(317, 13)
        Me.lpName.TabIndex = 250
        Me.lpName.Text = "帝国軍第1艦隊司令官　アシュレイ・サーツェンリー上級大将"
        Me.lpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lpName.Visible = False
        '
        'lFleetJ
        '
        Me.lFleetJ.AutoSize = True
        Me.lFleetJ.BackColor = System.Drawing.Color.Transparent
        Me.lFleetJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lFleetJ.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lFleetJ.ForeColor = System.Drawing.Color.White
        Me.lFleetJ.Location = New System.Drawing.Point(567, 561)
        Me.lFleetJ.Name = "lFleetJ"
        Me.lFleetJ.Size = New System.Drawing.Size(148, 15)
        Me.lFleetJ.TabIndex = 251
        Me.lFleetJ.Text = "帝国軍　1　アシュレイ艦隊"
        Me.lFleetJ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lFleetJ.Visible = False
        '
        'iSide
        '
        Me.iSide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iSide.BackColor = System.Drawing.Color.Transparent
        Me.iSide.BackgroundImage = CType(resources.GetObject("iSide.BackgroundImage"), System.Drawing.Image)
        Me.iSide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iSide.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iSide.Location = New System.Drawing.Point(715, 541)
        Me.iSide.Margin = New System.Windows.Forms.Padding(0)
        Me.iSide.Name = "iSide"
        Me.iSide.Size = New System.Drawing.Size(48, 35)
        Me.iSide.TabIndex = 252
        Me.iSide.TabStop = False
        Me.iSide.Tag = ""
        Me.iSide.Visible = False
        '
        'iInfo
        '
        Me.iInfo.BackColor = System.Drawing.Color.Pink
        Me.iInfo.Location = New System.Drawing.Point(402, 298)
        Me.iInfo.Name = "iInfo"
        Me.iInfo.Size = New System.Drawing.Size(180, 64)
        Me.iInfo.TabIndex = 253
        Me.iInfo.TabStop = False
        Me.iInfo.Visible = False
        '
        'f_20Battle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.lpName)
        Me.Controls.Add(Me.iInfo)
        Me.Controls.Add(Me.iSide)
        Me.Controls.Add(Me.lFleetJ)
        Me.Controls.Add(Me.iFace5)
        Me.Controls.Add(Me.iFace4)
        Me.Controls.Add(Me.iFace3)
        Me.Controls.Add(Me.iFace2)
        Me.Controls.Add(Me.iFace1)
        Me.Controls.Add(Me.iFace0)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.dWak2)
        Me.Controls.Add(Me.dWak1)
        Me.Controls.Add(Me.dWak0)
        Me.Controls.Add(Me.lSpec)
        Me.Controls.Add(Me.paJin)
        Me.Controls.Add(Me.iJBook)
        Me.Controls.Add(Me.paVs)
        Me.Controls.Add(Me.paCom)
        Me.Controls.Add(Me.l08)
        Me.Controls.Add(Me.l09)
        Me.Controls.Add(Me.iBar00)
        Me.Controls.Add(Me.lName00)
        Me.Controls.Add(Me.iKirikae1)
        Me.Controls.Add(Me.lZa)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.iKirikae0)
        Me.Controls.Add(Me.lz13)
        Me.Controls.Add(Me.lz12)
        Me.Controls.Add(Me.lz11)
        Me.Controls.Add(Me.lz10)
        Me.Controls.Add(Me.lz03)
        Me.Controls.Add(Me.lz02)
        Me.Controls.Add(Me.lz01)
        Me.Controls.Add(Me.lz00)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.iZoom1)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.iZoom0)
        Me.Controls.Add(Me.iBack)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_20Battle"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "竜星戦記"
        CType(Me.iZoom0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iZoom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iKirikae0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iKirikae1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paCom.ResumeLayout(False)
        Me.paCom.PerformLayout()
        CType(Me.iPin_Com, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paVs.ResumeLayout(False)
        CType(Me.iFn14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFn02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iYuui_w, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pFw1.ResumeLayout(False)
        CType(Me.iFB14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pFw0.ResumeLayout(False)
        CType(Me.iFB04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFB00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iPin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iJBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paJin.ResumeLayout(False)
        CType(Me.jFn0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jFn3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iJin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jFn4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jFn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jFn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBar00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
