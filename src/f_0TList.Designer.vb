<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_0TList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_0TList))
        Me.iMD = New System.Windows.Forms.PictureBox()
        Me.buClose = New System.Windows.Forms.Button()
        Me.lNameD = New System.Windows.Forms.Label()
        Me.buSort01 = New System.Windows.Forms.Button()
        Me.buSort00 = New System.Windows.Forms.Button()
        Me.cmbT = New System.Windows.Forms.ComboBox()
        Me.buSort02 = New System.Windows.Forms.Button()
        Me.buSort03 = New System.Windows.Forms.Button()
        Me.buSort04 = New System.Windows.Forms.Button()
        Me.buSort05 = New System.Windows.Forms.Button()
        Me.buSort06 = New System.Windows.Forms.Button()
        Me.buSort08 = New System.Windows.Forms.Button()
        Me.picWaku1 = New System.Windows.Forms.PictureBox()
        Me.picWaku2 = New System.Windows.Forms.PictureBox()
        Me.picWaku0 = New System.Windows.Forms.PictureBox()
        Me.picWaku3 = New System.Windows.Forms.PictureBox()
        Me.buSort07 = New System.Windows.Forms.Button()
        Me.iTBook = New System.Windows.Forms.PictureBox()
        Me.DM = New System.Windows.Forms.PictureBox()
        Me.l1 = New System.Windows.Forms.Label()
        Me.buSide1 = New System.Windows.Forms.Button()
        Me.buSide0 = New System.Windows.Forms.Button()
        Me.lpName = New System.Windows.Forms.Label()
        Me.sBar = New System.Windows.Forms.HScrollBar()
        Me.ltest001 = New System.Windows.Forms.Label()
        Me.buReset = New System.Windows.Forms.Button()
        Me.budSort = New System.Windows.Forms.Button()
        Me.buSort09 = New System.Windows.Forms.Button()
        Me.chkHelp = New System.Windows.Forms.CheckBox()
        Me.lCntT = New System.Windows.Forms.Label()
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWaku1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWaku2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWaku0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWaku3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iTBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iMD
        '
        Me.iMD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iMD.Location = New System.Drawing.Point(823, 527)
        Me.iMD.Margin = New System.Windows.Forms.Padding(0)
        Me.iMD.Name = "iMD"
        Me.iMD.Size = New System.Drawing.Size(71, 91)
        Me.iMD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iMD.TabIndex = 2
        Me.iMD.TabStop = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Transparent
        Me.buClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buClose.Location = New System.Drawing.Point(708, 32)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(64, 30)
        Me.buClose.TabIndex = 3
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'lNameD
        '
        Me.lNameD.BackColor = System.Drawing.Color.Transparent
        Me.lNameD.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lNameD.Location = New System.Drawing.Point(609, 527)
        Me.lNameD.Name = "lNameD"
        Me.lNameD.Size = New System.Drawing.Size(129, 22)
        Me.lNameD.TabIndex = 5
        Me.lNameD.Text = "オーベルシュタイン上級大将第3艦隊第2副司令官"
        Me.lNameD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buSort01
        '
        Me.buSort01.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort01.ForeColor = System.Drawing.Color.Black
        Me.buSort01.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buSort01.Location = New System.Drawing.Point(167, 45)
        Me.buSort01.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort01.Name = "buSort01"
        Me.buSort01.Size = New System.Drawing.Size(69, 21)
        Me.buSort01.TabIndex = 11
        Me.buSort01.TabStop = False
        Me.buSort01.Tag = "False"
        Me.buSort01.Text = "階級"
        Me.buSort01.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort01.UseVisualStyleBackColor = False
        '
        'buSort00
        '
        Me.buSort00.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort00.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort00.ForeColor = System.Drawing.Color.Black
        Me.buSort00.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buSort00.Location = New System.Drawing.Point(12, 45)
        Me.buSort00.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort00.Name = "buSort00"
        Me.buSort00.Size = New System.Drawing.Size(153, 21)
        Me.buSort00.TabIndex = 10
        Me.buSort00.TabStop = False
        Me.buSort00.Tag = "False"
        Me.buSort00.Text = "氏名"
        Me.buSort00.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort00.UseVisualStyleBackColor = False
        '
        'cmbT
        '
        Me.cmbT.BackColor = System.Drawing.Color.Black
        Me.cmbT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbT.ForeColor = System.Drawing.Color.White
        Me.cmbT.FormattingEnabled = True
        Me.cmbT.Location = New System.Drawing.Point(12, 68)
        Me.cmbT.MaxDropDownItems = 20
        Me.cmbT.Name = "cmbT"
        Me.cmbT.Size = New System.Drawing.Size(760, 21)
        Me.cmbT.TabIndex = 9
        Me.cmbT.TabStop = False
        '
        'buSort02
        '
        Me.buSort02.BackColor = System.Drawing.Color.PaleGreen
        Me.buSort02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort02.ForeColor = System.Drawing.Color.Black
        Me.buSort02.Location = New System.Drawing.Point(238, 30)
        Me.buSort02.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort02.Name = "buSort02"
        Me.buSort02.Size = New System.Drawing.Size(27, 36)
        Me.buSort02.TabIndex = 12
        Me.buSort02.TabStop = False
        Me.buSort02.Tag = "False"
        Me.buSort02.Text = "統率"
        Me.buSort02.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort02.UseVisualStyleBackColor = False
        '
        'buSort03
        '
        Me.buSort03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.buSort03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort03.ForeColor = System.Drawing.Color.Black
        Me.buSort03.Location = New System.Drawing.Point(264, 30)
        Me.buSort03.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort03.Name = "buSort03"
        Me.buSort03.Size = New System.Drawing.Size(27, 36)
        Me.buSort03.TabIndex = 13
        Me.buSort03.TabStop = False
        Me.buSort03.Tag = "False"
        Me.buSort03.Text = "運営"
        Me.buSort03.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort03.UseVisualStyleBackColor = False
        '
        'buSort04
        '
        Me.buSort04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buSort04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort04.ForeColor = System.Drawing.Color.Black
        Me.buSort04.Location = New System.Drawing.Point(290, 30)
        Me.buSort04.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort04.Name = "buSort04"
        Me.buSort04.Size = New System.Drawing.Size(27, 36)
        Me.buSort04.TabIndex = 14
        Me.buSort04.TabStop = False
        Me.buSort04.Tag = "False"
        Me.buSort04.Text = "情報"
        Me.buSort04.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort04.UseVisualStyleBackColor = False
        '
        'buSort05
        '
        Me.buSort05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSort05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort05.ForeColor = System.Drawing.Color.Black
        Me.buSort05.Location = New System.Drawing.Point(316, 30)
        Me.buSort05.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort05.Name = "buSort05"
        Me.buSort05.Size = New System.Drawing.Size(27, 36)
        Me.buSort05.TabIndex = 15
        Me.buSort05.TabStop = False
        Me.buSort05.Tag = "False"
        Me.buSort05.Text = "機動"
        Me.buSort05.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort05.UseVisualStyleBackColor = False
        '
        'buSort06
        '
        Me.buSort06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSort06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort06.ForeColor = System.Drawing.Color.Black
        Me.buSort06.Location = New System.Drawing.Point(342, 30)
        Me.buSort06.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort06.Name = "buSort06"
        Me.buSort06.Size = New System.Drawing.Size(27, 36)
        Me.buSort06.TabIndex = 16
        Me.buSort06.TabStop = False
        Me.buSort06.Tag = "False"
        Me.buSort06.Text = "攻撃"
        Me.buSort06.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort06.UseVisualStyleBackColor = False
        '
        'buSort08
        '
        Me.buSort08.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort08.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort08.ForeColor = System.Drawing.Color.Black
        Me.buSort08.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.Location = New System.Drawing.Point(397, 45)
        Me.buSort08.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort08.Name = "buSort08"
        Me.buSort08.Size = New System.Drawing.Size(45, 21)
        Me.buSort08.TabIndex = 17
        Me.buSort08.TabStop = False
        Me.buSort08.Tag = "False"
        Me.buSort08.Text = "性別"
        Me.buSort08.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.UseVisualStyleBackColor = False
        '
        'picWaku1
        '
        Me.picWaku1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWaku1.Location = New System.Drawing.Point(531, 531)
        Me.picWaku1.Margin = New System.Windows.Forms.Padding(0)
        Me.picWaku1.Name = "picWaku1"
        Me.picWaku1.Size = New System.Drawing.Size(4, 91)
        Me.picWaku1.TabIndex = 18
        Me.picWaku1.TabStop = False
        Me.picWaku1.Visible = False
        '
        'picWaku2
        '
        Me.picWaku2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWaku2.Location = New System.Drawing.Point(602, 527)
        Me.picWaku2.Margin = New System.Windows.Forms.Padding(0)
        Me.picWaku2.Name = "picWaku2"
        Me.picWaku2.Size = New System.Drawing.Size(4, 91)
        Me.picWaku2.TabIndex = 19
        Me.picWaku2.TabStop = False
        Me.picWaku2.Visible = False
        '
        'picWaku0
        '
        Me.picWaku0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWaku0.Location = New System.Drawing.Point(531, 527)
        Me.picWaku0.Margin = New System.Windows.Forms.Padding(0)
        Me.picWaku0.Name = "picWaku0"
        Me.picWaku0.Size = New System.Drawing.Size(71, 4)
        Me.picWaku0.TabIndex = 20
        Me.picWaku0.TabStop = False
        Me.picWaku0.Visible = False
        '
        'picWaku3
        '
        Me.picWaku3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWaku3.Location = New System.Drawing.Point(535, 618)
        Me.picWaku3.Margin = New System.Windows.Forms.Padding(0)
        Me.picWaku3.Name = "picWaku3"
        Me.picWaku3.Size = New System.Drawing.Size(71, 4)
        Me.picWaku3.TabIndex = 21
        Me.picWaku3.TabStop = False
        Me.picWaku3.Visible = False
        '
        'buSort07
        '
        Me.buSort07.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buSort07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort07.ForeColor = System.Drawing.Color.Black
        Me.buSort07.Location = New System.Drawing.Point(368, 30)
        Me.buSort07.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort07.Name = "buSort07"
        Me.buSort07.Size = New System.Drawing.Size(27, 36)
        Me.buSort07.TabIndex = 22
        Me.buSort07.TabStop = False
        Me.buSort07.Tag = "False"
        Me.buSort07.Text = "防御"
        Me.buSort07.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort07.UseVisualStyleBackColor = False
        '
        'iTBook
        '
        Me.iTBook.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iTBook.BackgroundImage = CType(resources.GetObject("iTBook.BackgroundImage"), System.Drawing.Image)
        Me.iTBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iTBook.Location = New System.Drawing.Point(12, 104)
        Me.iTBook.Name = "iTBook"
        Me.iTBook.Size = New System.Drawing.Size(760, 121)
        Me.iTBook.TabIndex = 23
        Me.iTBook.TabStop = False
        '
        'DM
        '
        Me.DM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DM.Location = New System.Drawing.Point(741, 527)
        Me.DM.Margin = New System.Windows.Forms.Padding(0)
        Me.DM.Name = "DM"
        Me.DM.Size = New System.Drawing.Size(71, 91)
        Me.DM.TabIndex = 24
        Me.DM.TabStop = False
        Me.DM.Visible = False
        '
        'l1
        '
        Me.l1.BackColor = System.Drawing.Color.Transparent
        Me.l1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.l1.Location = New System.Drawing.Point(1, 107)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(129, 22)
        Me.l1.TabIndex = 25
        Me.l1.Text = "l1 552,516"
        Me.l1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.l1.Visible = False
        '
        'buSide1
        '
        Me.buSide1.BackColor = System.Drawing.Color.Transparent
        Me.buSide1.BackgroundImage = CType(resources.GetObject("buSide1.BackgroundImage"), System.Drawing.Image)
        Me.buSide1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buSide1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSide1.ForeColor = System.Drawing.Color.White
        Me.buSide1.Location = New System.Drawing.Point(60, 2)
        Me.buSide1.Margin = New System.Windows.Forms.Padding(0)
        Me.buSide1.Name = "buSide1"
        Me.buSide1.Size = New System.Drawing.Size(45, 36)
        Me.buSide1.TabIndex = 55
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
        Me.buSide0.ForeColor = System.Drawing.Color.White
        Me.buSide0.Location = New System.Drawing.Point(12, 2)
        Me.buSide0.Margin = New System.Windows.Forms.Padding(0)
        Me.buSide0.Name = "buSide0"
        Me.buSide0.Size = New System.Drawing.Size(45, 36)
        Me.buSide0.TabIndex = 54
        Me.buSide0.TabStop = False
        Me.buSide0.Tag = "0"
        Me.buSide0.UseVisualStyleBackColor = False
        '
        'lpName
        '
        Me.lpName.AutoSize = True
        Me.lpName.BackColor = System.Drawing.Color.SeaShell
        Me.lpName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lpName.ForeColor = System.Drawing.Color.Black
        Me.lpName.Location = New System.Drawing.Point(614, 506)
        Me.lpName.Name = "lpName"
        Me.lpName.Size = New System.Drawing.Size(189, 13)
        Me.lpName.TabIndex = 61
        Me.lpName.Text = "No0 ジュピター：ドラゴニア"
        Me.lpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lpName.Visible = False
        '
        'sBar
        '
        Me.sBar.LargeChange = 1
        Me.sBar.Location = New System.Drawing.Point(12, 91)
        Me.sBar.Minimum = -2
        Me.sBar.Name = "sBar"
        Me.sBar.Size = New System.Drawing.Size(760, 12)
        Me.sBar.TabIndex = 177
        Me.sBar.Value = -2
        '
        'ltest001
        '
        Me.ltest001.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ltest001.AutoSize = True
        Me.ltest001.BackColor = System.Drawing.Color.Transparent
        Me.ltest001.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ltest001.Location = New System.Drawing.Point(10, 477)
        Me.ltest001.Name = "ltest001"
        Me.ltest001.Size = New System.Drawing.Size(35, 11)
        Me.ltest001.TabIndex = 178
        Me.ltest001.Text = "Label1"
        Me.ltest001.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ltest001.Visible = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buReset.Location = New System.Drawing.Point(674, 6)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(60, 21)
        Me.buReset.TabIndex = 179
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'budSort
        '
        Me.budSort.BackColor = System.Drawing.Color.WhiteSmoke
        Me.budSort.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.budSort.ForeColor = System.Drawing.Color.Black
        Me.budSort.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.budSort.Location = New System.Drawing.Point(400, 13)
        Me.budSort.Margin = New System.Windows.Forms.Padding(1)
        Me.budSort.Name = "budSort"
        Me.budSort.Size = New System.Drawing.Size(18, 18)
        Me.budSort.TabIndex = 180
        Me.budSort.TabStop = False
        Me.budSort.Tag = "False"
        Me.budSort.Text = "▼"
        Me.budSort.UseVisualStyleBackColor = False
        '
        'buSort09
        '
        Me.buSort09.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort09.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort09.ForeColor = System.Drawing.Color.Black
        Me.buSort09.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort09.Location = New System.Drawing.Point(444, 45)
        Me.buSort09.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort09.Name = "buSort09"
        Me.buSort09.Size = New System.Drawing.Size(63, 21)
        Me.buSort09.TabIndex = 181
        Me.buSort09.TabStop = False
        Me.buSort09.Tag = "False"
        Me.buSort09.Text = "属性"
        Me.buSort09.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort09.UseVisualStyleBackColor = False
        '
        'chkHelp
        '
        Me.chkHelp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHelp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkHelp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkHelp.ForeColor = System.Drawing.Color.Black
        Me.chkHelp.Location = New System.Drawing.Point(740, 6)
        Me.chkHelp.Name = "chkHelp"
        Me.chkHelp.Size = New System.Drawing.Size(32, 20)
        Me.chkHelp.TabIndex = 182
        Me.chkHelp.TabStop = False
        Me.chkHelp.Text = "?"
        Me.chkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHelp.UseVisualStyleBackColor = False
        '
        'lCntT
        '
        Me.lCntT.BackColor = System.Drawing.Color.Transparent
        Me.lCntT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lCntT.Location = New System.Drawing.Point(511, 47)
        Me.lCntT.Name = "lCntT"
        Me.lCntT.Size = New System.Drawing.Size(80, 19)
        Me.lCntT.TabIndex = 183
        Me.lCntT.Text = "100名"
        Me.lCntT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'f_0TList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(740, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.lCntT)
        Me.Controls.Add(Me.chkHelp)
        Me.Controls.Add(Me.buSort09)
        Me.Controls.Add(Me.budSort)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.ltest001)
        Me.Controls.Add(Me.sBar)
        Me.Controls.Add(Me.lpName)
        Me.Controls.Add(Me.buSide1)
        Me.Controls.Add(Me.buSide0)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.DM)
        Me.Controls.Add(Me.iTBook)
        Me.Controls.Add(Me.buSort07)
        Me.Controls.Add(Me.picWaku3)
        Me.Controls.Add(Me.picWaku0)
        Me.Controls.Add(Me.picWaku2)
        Me.Controls.Add(Me.picWaku1)
        Me.Controls.Add(Me.buSort08)
        Me.Controls.Add(Me.buSort06)
        Me.Controls.Add(Me.buSort05)
        Me.Controls.Add(Me.buSort04)
        Me.Controls.Add(Me.buSort03)
        Me.Controls.Add(Me.buSort02)
        Me.Controls.Add(Me.buSort01)
        Me.Controls.Add(Me.buSort00)
        Me.Controls.Add(Me.cmbT)
        Me.Controls.Add(Me.lNameD)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.iMD)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_0TList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "帝国軍第２艦隊司令官　任命"
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWaku1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWaku2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWaku0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWaku3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iTBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents iMD As System.Windows.Forms.PictureBox
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents lNameD As System.Windows.Forms.Label
    Friend WithEvents buSort01 As System.Windows.Forms.Button
    Friend WithEvents buSort00 As System.Windows.Forms.Button
    Friend WithEvents cmbT As System.Windows.Forms.ComboBox
    Friend WithEvents buSort02 As System.Windows.Forms.Button
    Friend WithEvents buSort03 As System.Windows.Forms.Button
    Friend WithEvents buSort04 As System.Windows.Forms.Button
    Friend WithEvents buSort05 As System.Windows.Forms.Button
    Friend WithEvents buSort06 As System.Windows.Forms.Button
    Friend WithEvents buSort08 As System.Windows.Forms.Button
    Friend WithEvents picWaku1 As System.Windows.Forms.PictureBox
    Friend WithEvents picWaku2 As System.Windows.Forms.PictureBox
    Friend WithEvents picWaku0 As System.Windows.Forms.PictureBox
    Friend WithEvents picWaku3 As System.Windows.Forms.PictureBox
    Friend WithEvents buSort07 As System.Windows.Forms.Button
    Friend WithEvents iTBook As System.Windows.Forms.PictureBox
    Friend WithEvents DM As System.Windows.Forms.PictureBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents buSide1 As System.Windows.Forms.Button
    Friend WithEvents buSide0 As System.Windows.Forms.Button
    Friend WithEvents lpName As System.Windows.Forms.Label
    Friend WithEvents sBar As System.Windows.Forms.HScrollBar
    Friend WithEvents ltest001 As System.Windows.Forms.Label
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents budSort As System.Windows.Forms.Button
    Friend WithEvents buSort09 As System.Windows.Forms.Button
    Friend WithEvents chkHelp As System.Windows.Forms.CheckBox
    Friend WithEvents lCntT As System.Windows.Forms.Label
End Class
