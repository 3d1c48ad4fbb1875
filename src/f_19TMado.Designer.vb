Partial Class f_19TMado
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_19TMado))
        Me.IcBook = New System.Windows.Forms.PictureBox()
        Me.EqBook = New System.Windows.Forms.PictureBox()
        Me.TBook = New System.Windows.Forms.PictureBox()
        Me.cmbT = New System.Windows.Forms.ComboBox()
        Me.buOk = New System.Windows.Forms.Button()
        Me.buSort07 = New System.Windows.Forms.Button()
        Me.buSort08 = New System.Windows.Forms.Button()
        Me.buSort06 = New System.Windows.Forms.Button()
        Me.buSort05 = New System.Windows.Forms.Button()
        Me.buSort04 = New System.Windows.Forms.Button()
        Me.buSort03 = New System.Windows.Forms.Button()
        Me.buSort02 = New System.Windows.Forms.Button()
        Me.buSort01 = New System.Windows.Forms.Button()
        Me.buSort00 = New System.Windows.Forms.Button()
        Me.iMD = New System.Windows.Forms.PictureBox()
        Me.txtKosuu = New System.Windows.Forms.TextBox()
        Me.lMD = New System.Windows.Forms.Label()
        Me.lIc = New System.Windows.Forms.Label()
        Me.lTest = New System.Windows.Forms.Label()
        Me.lTest2 = New System.Windows.Forms.Label()
        Me.LosBook = New System.Windows.Forms.PictureBox()
        Me.buReset = New System.Windows.Forms.Button()
        Me.iFD = New System.Windows.Forms.PictureBox()
        Me.iLD = New System.Windows.Forms.PictureBox()
        Me.buStore = New System.Windows.Forms.Button()
        Me.ltest3 = New System.Windows.Forms.Label()
        Me.iSIc = New System.Windows.Forms.PictureBox()
        Me.buIc00 = New System.Windows.Forms.Button()
        Me.buIc02 = New System.Windows.Forms.Button()
        Me.buIc03 = New System.Windows.Forms.Button()
        Me.buIc01 = New System.Windows.Forms.Button()
        Me.buIcPluMin0 = New System.Windows.Forms.Button()
        Me.buIcPluMin1 = New System.Windows.Forms.Button()
        Me.buIcPluMin2 = New System.Windows.Forms.Button()
        Me.buIcPluMin3 = New System.Windows.Forms.Button()
        Me.sBar = New System.Windows.Forms.HScrollBar()
        Me.vBar = New System.Windows.Forms.VScrollBar()
        Me.lIcCnt = New System.Windows.Forms.Label()
        Me.vLBar = New System.Windows.Forms.VScrollBar()
        Me.lLosCnt = New System.Windows.Forms.Label()
        Me.lIcTestCnt = New System.Windows.Forms.Label()
        Me.chkHelp = New System.Windows.Forms.CheckBox()
        Me.vTBar = New System.Windows.Forms.VScrollBar()
        Me.lName = New System.Windows.Forms.Label()
        Me.ll_Info = New System.Windows.Forms.Label()
        CType(Me.IcBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EqBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LosBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iSIc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IcBook
        '
        Me.IcBook.BackColor = System.Drawing.Color.Black
        Me.IcBook.BackgroundImage = CType(resources.GetObject("IcBook.BackgroundImage"), System.Drawing.Image)
        Me.IcBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.IcBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IcBook.Location = New System.Drawing.Point(6, 56)
        Me.IcBook.Name = "IcBook"
        Me.IcBook.Size = New System.Drawing.Size(585, 291)
        Me.IcBook.TabIndex = 0
        Me.IcBook.TabStop = False
        '
        'EqBook
        '
        Me.EqBook.BackColor = System.Drawing.Color.Transparent
        Me.EqBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.EqBook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EqBook.Location = New System.Drawing.Point(617, 216)
        Me.EqBook.Name = "EqBook"
        Me.EqBook.Size = New System.Drawing.Size(130, 130)
        Me.EqBook.TabIndex = 1
        Me.EqBook.TabStop = False
        '
        'TBook
        '
        Me.TBook.BackColor = System.Drawing.Color.Black
        Me.TBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TBook.Location = New System.Drawing.Point(616, 56)
        Me.TBook.Name = "TBook"
        Me.TBook.Size = New System.Drawing.Size(240, 120)
        Me.TBook.TabIndex = 2
        Me.TBook.TabStop = False
        '
        'cmbT
        '
        Me.cmbT.BackColor = System.Drawing.Color.Black
        Me.cmbT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbT.DropDownWidth = 645
        Me.cmbT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbT.ForeColor = System.Drawing.Color.White
        Me.cmbT.FormattingEnabled = True
        Me.cmbT.Location = New System.Drawing.Point(234, 31)
        Me.cmbT.MaxDropDownItems = 25
        Me.cmbT.Name = "cmbT"
        Me.cmbT.Size = New System.Drawing.Size(641, 21)
        Me.cmbT.TabIndex = 10
        Me.cmbT.TabStop = False
        '
        'buOk
        '
        Me.buOk.BackColor = System.Drawing.Color.Pink
        Me.buOk.Location = New System.Drawing.Point(806, 297)
        Me.buOk.Name = "buOk"
        Me.buOk.Size = New System.Drawing.Size(50, 50)
        Me.buOk.TabIndex = 75
        Me.buOk.TabStop = False
        Me.buOk.Text = "決定"
        Me.buOk.UseVisualStyleBackColor = False
        '
        'buSort07
        '
        Me.buSort07.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort07.ForeColor = System.Drawing.Color.Black
        Me.buSort07.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort07.Location = New System.Drawing.Point(667, 6)
        Me.buSort07.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort07.Name = "buSort07"
        Me.buSort07.Size = New System.Drawing.Size(28, 21)
        Me.buSort07.TabIndex = 84
        Me.buSort07.TabStop = False
        Me.buSort07.Tag = "False"
        Me.buSort07.Text = "防"
        Me.buSort07.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort07.UseVisualStyleBackColor = False
        '
        'buSort08
        '
        Me.buSort08.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort08.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort08.ForeColor = System.Drawing.Color.Black
        Me.buSort08.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.Location = New System.Drawing.Point(645, 581)
        Me.buSort08.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort08.Name = "buSort08"
        Me.buSort08.Size = New System.Drawing.Size(37, 18)
        Me.buSort08.TabIndex = 83
        Me.buSort08.TabStop = False
        Me.buSort08.Tag = "False"
        Me.buSort08.Text = "属性"
        Me.buSort08.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.UseVisualStyleBackColor = False
        '
        'buSort06
        '
        Me.buSort06.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort06.ForeColor = System.Drawing.Color.Black
        Me.buSort06.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort06.Location = New System.Drawing.Point(638, 6)
        Me.buSort06.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort06.Name = "buSort06"
        Me.buSort06.Size = New System.Drawing.Size(28, 21)
        Me.buSort06.TabIndex = 82
        Me.buSort06.TabStop = False
        Me.buSort06.Tag = "False"
        Me.buSort06.Text = "攻"
        Me.buSort06.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort06.UseVisualStyleBackColor = False
        '
        'buSort05
        '
        Me.buSort05.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort05.ForeColor = System.Drawing.Color.Black
        Me.buSort05.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort05.Location = New System.Drawing.Point(609, 6)
        Me.buSort05.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort05.Name = "buSort05"
        Me.buSort05.Size = New System.Drawing.Size(28, 21)
        Me.buSort05.TabIndex = 81
        Me.buSort05.TabStop = False
        Me.buSort05.Tag = "False"
        Me.buSort05.Text = "機"
        Me.buSort05.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort05.UseVisualStyleBackColor = False
        '
        'buSort04
        '
        Me.buSort04.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort04.ForeColor = System.Drawing.Color.Black
        Me.buSort04.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort04.Location = New System.Drawing.Point(580, 6)
        Me.buSort04.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort04.Name = "buSort04"
        Me.buSort04.Size = New System.Drawing.Size(28, 21)
        Me.buSort04.TabIndex = 80
        Me.buSort04.TabStop = False
        Me.buSort04.Tag = "False"
        Me.buSort04.Text = "情"
        Me.buSort04.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort04.UseVisualStyleBackColor = False
        '
        'buSort03
        '
        Me.buSort03.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort03.ForeColor = System.Drawing.Color.Black
        Me.buSort03.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort03.Location = New System.Drawing.Point(553, 6)
        Me.buSort03.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort03.Name = "buSort03"
        Me.buSort03.Size = New System.Drawing.Size(28, 21)
        Me.buSort03.TabIndex = 79
        Me.buSort03.TabStop = False
        Me.buSort03.Tag = "False"
        Me.buSort03.Text = "運"
        Me.buSort03.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort03.UseVisualStyleBackColor = False
        '
        'buSort02
        '
        Me.buSort02.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort02.ForeColor = System.Drawing.Color.Black
        Me.buSort02.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort02.Location = New System.Drawing.Point(524, 6)
        Me.buSort02.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort02.Name = "buSort02"
        Me.buSort02.Size = New System.Drawing.Size(28, 21)
        Me.buSort02.TabIndex = 78
        Me.buSort02.TabStop = False
        Me.buSort02.Tag = "False"
        Me.buSort02.Text = "統"
        Me.buSort02.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort02.UseVisualStyleBackColor = False
        '
        'buSort01
        '
        Me.buSort01.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort01.ForeColor = System.Drawing.Color.Black
        Me.buSort01.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buSort01.Location = New System.Drawing.Point(385, 6)
        Me.buSort01.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort01.Name = "buSort01"
        Me.buSort01.Size = New System.Drawing.Size(126, 21)
        Me.buSort01.TabIndex = 77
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
        Me.buSort00.Location = New System.Drawing.Point(233, 6)
        Me.buSort00.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort00.Name = "buSort00"
        Me.buSort00.Size = New System.Drawing.Size(150, 21)
        Me.buSort00.TabIndex = 76
        Me.buSort00.TabStop = False
        Me.buSort00.Tag = "False"
        Me.buSort00.Text = "氏名"
        Me.buSort00.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort00.UseVisualStyleBackColor = False
        '
        'iMD
        '
        Me.iMD.BackgroundImage = CType(resources.GetObject("iMD.BackgroundImage"), System.Drawing.Image)
        Me.iMD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.iMD.Location = New System.Drawing.Point(527, 683)
        Me.iMD.Margin = New System.Windows.Forms.Padding(0)
        Me.iMD.Name = "iMD"
        Me.iMD.Size = New System.Drawing.Size(71, 60)
        Me.iMD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iMD.TabIndex = 85
        Me.iMD.TabStop = False
        '
        'txtKosuu
        '
        Me.txtKosuu.Location = New System.Drawing.Point(275, 577)
        Me.txtKosuu.Name = "txtKosuu"
        Me.txtKosuu.Size = New System.Drawing.Size(63, 19)
        Me.txtKosuu.TabIndex = 86
        Me.txtKosuu.TabStop = False
        Me.txtKosuu.Text = "6"
        '
        'lMD
        '
        Me.lMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lMD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lMD.ForeColor = System.Drawing.Color.White
        Me.lMD.Location = New System.Drawing.Point(611, 602)
        Me.lMD.Name = "lMD"
        Me.lMD.Size = New System.Drawing.Size(90, 65)
        Me.lMD.TabIndex = 88
        Me.lMD.Text = "装）アシュレイ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4行目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5行目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lIc
        '
        Me.lIc.AutoSize = True
        Me.lIc.BackColor = System.Drawing.Color.MistyRose
        Me.lIc.ForeColor = System.Drawing.Color.Black
        Me.lIc.Location = New System.Drawing.Point(423, 602)
        Me.lIc.Name = "lIc"
        Me.lIc.Size = New System.Drawing.Size(170, 96)
        Me.lIc.TabIndex = 92
        Me.lIc.Text = "装）アシュレイ729,642" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50 【常勝】 LA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]　Ex" & _
            "p 10,000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【能力　統率】　10億RM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指揮能力を高めます。幕僚の能力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "を引き出し艦隊機能強化に影響を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "与えます。"
        '
        'lTest
        '
        Me.lTest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lTest.ForeColor = System.Drawing.Color.White
        Me.lTest.Location = New System.Drawing.Point(4, 601)
        Me.lTest.Name = "lTest"
        Me.lTest.Size = New System.Drawing.Size(127, 162)
        Me.lTest.TabIndex = 93
        Me.lTest.Text = "装）アシュレイ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lTest2
        '
        Me.lTest2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lTest2.ForeColor = System.Drawing.Color.White
        Me.lTest2.Location = New System.Drawing.Point(137, 601)
        Me.lTest2.Name = "lTest2"
        Me.lTest2.Size = New System.Drawing.Size(138, 236)
        Me.lTest2.TabIndex = 94
        Me.lTest2.Text = "装）アシュレイ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LosBook
        '
        Me.LosBook.BackColor = System.Drawing.Color.Black
        Me.LosBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LosBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LosBook.Location = New System.Drawing.Point(31, 390)
        Me.LosBook.Name = "LosBook"
        Me.LosBook.Size = New System.Drawing.Size(560, 84)
        Me.LosBook.TabIndex = 98
        Me.LosBook.TabStop = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buReset.Location = New System.Drawing.Point(765, 182)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(60, 21)
        Me.buReset.TabIndex = 161
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'iFD
        '
        Me.iFD.BackgroundImage = CType(resources.GetObject("iFD.BackgroundImage"), System.Drawing.Image)
        Me.iFD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iFD.Location = New System.Drawing.Point(882, 577)
        Me.iFD.Margin = New System.Windows.Forms.Padding(0)
        Me.iFD.Name = "iFD"
        Me.iFD.Size = New System.Drawing.Size(71, 91)
        Me.iFD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iFD.TabIndex = 162
        Me.iFD.TabStop = False
        '
        'iLD
        '
        Me.iLD.BackgroundImage = CType(resources.GetObject("iLD.BackgroundImage"), System.Drawing.Image)
        Me.iLD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.iLD.Location = New System.Drawing.Point(464, 683)
        Me.iLD.Margin = New System.Windows.Forms.Padding(0)
        Me.iLD.Name = "iLD"
        Me.iLD.Size = New System.Drawing.Size(60, 50)
        Me.iLD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iLD.TabIndex = 163
        Me.iLD.TabStop = False
        '
        'buStore
        '
        Me.buStore.BackColor = System.Drawing.Color.Black
        Me.buStore.BackgroundImage = CType(resources.GetObject("buStore.BackgroundImage"), System.Drawing.Image)
        Me.buStore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buStore.Location = New System.Drawing.Point(885, 672)
        Me.buStore.Name = "buStore"
        Me.buStore.Size = New System.Drawing.Size(75, 52)
        Me.buStore.TabIndex = 165
        Me.buStore.TabStop = False
        Me.buStore.UseVisualStyleBackColor = False
        '
        'ltest3
        '
        Me.ltest3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ltest3.ForeColor = System.Drawing.Color.White
        Me.ltest3.Location = New System.Drawing.Point(281, 601)
        Me.ltest3.Name = "ltest3"
        Me.ltest3.Size = New System.Drawing.Size(138, 236)
        Me.ltest3.TabIndex = 166
        Me.ltest3.Text = "装）アシュレイ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'iSIc
        '
        Me.iSIc.BackColor = System.Drawing.Color.Black
        Me.iSIc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iSIc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iSIc.Location = New System.Drawing.Point(882, 485)
        Me.iSIc.Margin = New System.Windows.Forms.Padding(0)
        Me.iSIc.Name = "iSIc"
        Me.iSIc.Size = New System.Drawing.Size(60, 60)
        Me.iSIc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iSIc.TabIndex = 167
        Me.iSIc.TabStop = False
        '
        'buIc00
        '
        Me.buIc00.BackColor = System.Drawing.Color.Transparent
        Me.buIc00.BackgroundImage = CType(resources.GetObject("buIc00.BackgroundImage"), System.Drawing.Image)
        Me.buIc00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buIc00.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIc00.ForeColor = System.Drawing.Color.Black
        Me.buIc00.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buIc00.Location = New System.Drawing.Point(6, 3)
        Me.buIc00.Margin = New System.Windows.Forms.Padding(1)
        Me.buIc00.Name = "buIc00"
        Me.buIc00.Size = New System.Drawing.Size(27, 27)
        Me.buIc00.TabIndex = 168
        Me.buIc00.TabStop = False
        Me.buIc00.Tag = "False"
        Me.buIc00.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buIc00.UseVisualStyleBackColor = False
        '
        'buIc02
        '
        Me.buIc02.BackColor = System.Drawing.Color.Transparent
        Me.buIc02.BackgroundImage = CType(resources.GetObject("buIc02.BackgroundImage"), System.Drawing.Image)
        Me.buIc02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buIc02.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIc02.ForeColor = System.Drawing.Color.Black
        Me.buIc02.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buIc02.Location = New System.Drawing.Point(68, 3)
        Me.buIc02.Margin = New System.Windows.Forms.Padding(1)
        Me.buIc02.Name = "buIc02"
        Me.buIc02.Size = New System.Drawing.Size(27, 27)
        Me.buIc02.TabIndex = 169
        Me.buIc02.TabStop = False
        Me.buIc02.Tag = "False"
        Me.buIc02.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buIc02.UseVisualStyleBackColor = False
        '
        'buIc03
        '
        Me.buIc03.BackColor = System.Drawing.Color.Transparent
        Me.buIc03.BackgroundImage = CType(resources.GetObject("buIc03.BackgroundImage"), System.Drawing.Image)
        Me.buIc03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buIc03.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIc03.ForeColor = System.Drawing.Color.Black
        Me.buIc03.Location = New System.Drawing.Point(99, 3)
        Me.buIc03.Margin = New System.Windows.Forms.Padding(1)
        Me.buIc03.Name = "buIc03"
        Me.buIc03.Size = New System.Drawing.Size(27, 27)
        Me.buIc03.TabIndex = 170
        Me.buIc03.TabStop = False
        Me.buIc03.Tag = "False"
        Me.buIc03.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buIc03.UseVisualStyleBackColor = False
        '
        'buIc01
        '
        Me.buIc01.BackColor = System.Drawing.Color.Transparent
        Me.buIc01.BackgroundImage = CType(resources.GetObject("buIc01.BackgroundImage"), System.Drawing.Image)
        Me.buIc01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.buIc01.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIc01.ForeColor = System.Drawing.Color.Black
        Me.buIc01.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buIc01.Location = New System.Drawing.Point(37, 3)
        Me.buIc01.Margin = New System.Windows.Forms.Padding(1)
        Me.buIc01.Name = "buIc01"
        Me.buIc01.Size = New System.Drawing.Size(27, 27)
        Me.buIc01.TabIndex = 171
        Me.buIc01.TabStop = False
        Me.buIc01.Tag = "False"
        Me.buIc01.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buIc01.UseVisualStyleBackColor = False
        '
        'buIcPluMin0
        '
        Me.buIcPluMin0.BackColor = System.Drawing.Color.Transparent
        Me.buIcPluMin0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buIcPluMin0.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIcPluMin0.ForeColor = System.Drawing.Color.DarkGray
        Me.buIcPluMin0.Location = New System.Drawing.Point(67, 31)
        Me.buIcPluMin0.Margin = New System.Windows.Forms.Padding(1)
        Me.buIcPluMin0.Name = "buIcPluMin0"
        Me.buIcPluMin0.Size = New System.Drawing.Size(39, 21)
        Me.buIcPluMin0.TabIndex = 172
        Me.buIcPluMin0.TabStop = False
        Me.buIcPluMin0.Tag = "-4"
        Me.buIcPluMin0.Text = "<"
        Me.buIcPluMin0.UseVisualStyleBackColor = False
        Me.buIcPluMin0.Visible = False
        '
        'buIcPluMin1
        '
        Me.buIcPluMin1.BackColor = System.Drawing.Color.Transparent
        Me.buIcPluMin1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buIcPluMin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIcPluMin1.ForeColor = System.Drawing.Color.DarkGray
        Me.buIcPluMin1.Location = New System.Drawing.Point(107, 31)
        Me.buIcPluMin1.Margin = New System.Windows.Forms.Padding(1)
        Me.buIcPluMin1.Name = "buIcPluMin1"
        Me.buIcPluMin1.Size = New System.Drawing.Size(39, 21)
        Me.buIcPluMin1.TabIndex = 173
        Me.buIcPluMin1.TabStop = False
        Me.buIcPluMin1.Tag = "4"
        Me.buIcPluMin1.Text = ">"
        Me.buIcPluMin1.UseVisualStyleBackColor = False
        Me.buIcPluMin1.Visible = False
        '
        'buIcPluMin2
        '
        Me.buIcPluMin2.BackColor = System.Drawing.Color.Transparent
        Me.buIcPluMin2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buIcPluMin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIcPluMin2.ForeColor = System.Drawing.Color.DarkGray
        Me.buIcPluMin2.Location = New System.Drawing.Point(6, 31)
        Me.buIcPluMin2.Margin = New System.Windows.Forms.Padding(1)
        Me.buIcPluMin2.Name = "buIcPluMin2"
        Me.buIcPluMin2.Size = New System.Drawing.Size(60, 21)
        Me.buIcPluMin2.TabIndex = 174
        Me.buIcPluMin2.TabStop = False
        Me.buIcPluMin2.Tag = "-10"
        Me.buIcPluMin2.Text = "<<"
        Me.buIcPluMin2.UseVisualStyleBackColor = False
        Me.buIcPluMin2.Visible = False
        '
        'buIcPluMin3
        '
        Me.buIcPluMin3.BackColor = System.Drawing.Color.Transparent
        Me.buIcPluMin3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.buIcPluMin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buIcPluMin3.ForeColor = System.Drawing.Color.DarkGray
        Me.buIcPluMin3.Location = New System.Drawing.Point(147, 31)
        Me.buIcPluMin3.Margin = New System.Windows.Forms.Padding(1)
        Me.buIcPluMin3.Name = "buIcPluMin3"
        Me.buIcPluMin3.Size = New System.Drawing.Size(60, 21)
        Me.buIcPluMin3.TabIndex = 175
        Me.buIcPluMin3.TabStop = False
        Me.buIcPluMin3.Tag = "10"
        Me.buIcPluMin3.Text = ">>"
        Me.buIcPluMin3.UseVisualStyleBackColor = False
        Me.buIcPluMin3.Visible = False
        '
        'sBar
        '
        Me.sBar.LargeChange = 4
        Me.sBar.Location = New System.Drawing.Point(6, 348)
        Me.sBar.Minimum = -2
        Me.sBar.Name = "sBar"
        Me.sBar.Size = New System.Drawing.Size(585, 18)
        Me.sBar.TabIndex = 176
        Me.sBar.Value = -2
        '
        'vBar
        '
        Me.vBar.LargeChange = 2
        Me.vBar.Location = New System.Drawing.Point(592, 55)
        Me.vBar.Maximum = 30
        Me.vBar.Minimum = -2
        Me.vBar.Name = "vBar"
        Me.vBar.Size = New System.Drawing.Size(18, 291)
        Me.vBar.TabIndex = 177
        Me.vBar.Value = -2
        '
        'lIcCnt
        '
        Me.lIcCnt.ForeColor = System.Drawing.Color.White
        Me.lIcCnt.Location = New System.Drawing.Point(128, 6)
        Me.lIcCnt.Name = "lIcCnt"
        Me.lIcCnt.Size = New System.Drawing.Size(36, 18)
        Me.lIcCnt.TabIndex = 178
        Me.lIcCnt.Text = "0個"
        Me.lIcCnt.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'vLBar
        '
        Me.vLBar.LargeChange = 1
        Me.vLBar.Location = New System.Drawing.Point(592, 390)
        Me.vLBar.Maximum = 30
        Me.vLBar.Minimum = -2
        Me.vLBar.Name = "vLBar"
        Me.vLBar.Size = New System.Drawing.Size(18, 84)
        Me.vLBar.TabIndex = 179
        Me.vLBar.Value = -2
        '
        'lLosCnt
        '
        Me.lLosCnt.ForeColor = System.Drawing.Color.White
        Me.lLosCnt.Location = New System.Drawing.Point(439, 371)
        Me.lLosCnt.Name = "lLosCnt"
        Me.lLosCnt.Size = New System.Drawing.Size(36, 18)
        Me.lLosCnt.TabIndex = 180
        Me.lLosCnt.Text = "0個"
        Me.lLosCnt.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lIcTestCnt
        '
        Me.lIcTestCnt.ForeColor = System.Drawing.Color.White
        Me.lIcTestCnt.Location = New System.Drawing.Point(354, 575)
        Me.lIcTestCnt.Name = "lIcTestCnt"
        Me.lIcTestCnt.Size = New System.Drawing.Size(196, 18)
        Me.lIcTestCnt.TabIndex = 181
        Me.lIcTestCnt.Text = "0個"
        Me.lIcTestCnt.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'chkHelp
        '
        Me.chkHelp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHelp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkHelp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkHelp.ForeColor = System.Drawing.Color.Black
        Me.chkHelp.Location = New System.Drawing.Point(848, 4)
        Me.chkHelp.Name = "chkHelp"
        Me.chkHelp.Size = New System.Drawing.Size(27, 21)
        Me.chkHelp.TabIndex = 183
        Me.chkHelp.TabStop = False
        Me.chkHelp.Text = "?"
        Me.chkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHelp.UseVisualStyleBackColor = False
        '
        'vTBar
        '
        Me.vTBar.LargeChange = 1
        Me.vTBar.Location = New System.Drawing.Point(857, 56)
        Me.vTBar.Maximum = 99
        Me.vTBar.Name = "vTBar"
        Me.vTBar.Size = New System.Drawing.Size(18, 240)
        Me.vTBar.TabIndex = 184
        '
        'lName
        '
        Me.lName.AutoSize = True
        Me.lName.BackColor = System.Drawing.Color.MistyRose
        Me.lName.ForeColor = System.Drawing.Color.Black
        Me.lName.Location = New System.Drawing.Point(709, 628)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(170, 96)
        Me.lName.TabIndex = 185
        Me.lName.Text = "装）アシュレイ729,642" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50 【常勝】 LA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]　Ex" & _
            "p 10,000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【能力　統率】　10億RM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指揮能力を高めます。幕僚の能力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "を引き出し艦隊機能強化に影響を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "与えます。"
        '
        'll_Info
        '
        Me.ll_Info.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ll_Info.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ll_Info.ForeColor = System.Drawing.Color.White
        Me.ll_Info.Location = New System.Drawing.Point(617, 349)
        Me.ll_Info.Name = "ll_Info"
        Me.ll_Info.Size = New System.Drawing.Size(264, 125)
        Me.ll_Info.TabIndex = 186
        Me.ll_Info.Text = "装）アシュレイ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "統率+50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LvMax[8-10]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4行目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5行目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ll_Info.Visible = False
        '
        'f_19TMado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1028, 741)
        Me.Controls.Add(Me.iSIc)
        Me.Controls.Add(Me.lName)
        Me.Controls.Add(Me.vTBar)
        Me.Controls.Add(Me.chkHelp)
        Me.Controls.Add(Me.lIcTestCnt)
        Me.Controls.Add(Me.lLosCnt)
        Me.Controls.Add(Me.vLBar)
        Me.Controls.Add(Me.lIcCnt)
        Me.Controls.Add(Me.lIc)
        Me.Controls.Add(Me.vBar)
        Me.Controls.Add(Me.sBar)
        Me.Controls.Add(Me.buIcPluMin3)
        Me.Controls.Add(Me.buIcPluMin2)
        Me.Controls.Add(Me.buIcPluMin1)
        Me.Controls.Add(Me.buIcPluMin0)
        Me.Controls.Add(Me.buIc01)
        Me.Controls.Add(Me.buIc03)
        Me.Controls.Add(Me.buIc02)
        Me.Controls.Add(Me.buIc00)
        Me.Controls.Add(Me.ltest3)
        Me.Controls.Add(Me.buStore)
        Me.Controls.Add(Me.iLD)
        Me.Controls.Add(Me.lTest)
        Me.Controls.Add(Me.iFD)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.LosBook)
        Me.Controls.Add(Me.lTest2)
        Me.Controls.Add(Me.lMD)
        Me.Controls.Add(Me.txtKosuu)
        Me.Controls.Add(Me.iMD)
        Me.Controls.Add(Me.buSort07)
        Me.Controls.Add(Me.buSort08)
        Me.Controls.Add(Me.buSort06)
        Me.Controls.Add(Me.buSort05)
        Me.Controls.Add(Me.buSort04)
        Me.Controls.Add(Me.buSort03)
        Me.Controls.Add(Me.buSort02)
        Me.Controls.Add(Me.buSort01)
        Me.Controls.Add(Me.buSort00)
        Me.Controls.Add(Me.buOk)
        Me.Controls.Add(Me.cmbT)
        Me.Controls.Add(Me.TBook)
        Me.Controls.Add(Me.EqBook)
        Me.Controls.Add(Me.IcBook)
        Me.Controls.Add(Me.ll_Info)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_19TMado"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "　"
        CType(Me.IcBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EqBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iMD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LosBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iSIc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
