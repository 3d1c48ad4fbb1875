Partial Class f_39Assesse2
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_39Assesse2))
        Me.lInfo1 = New System.Windows.Forms.Label()
        Me.lInfo0 = New System.Windows.Forms.Label()
        Me.lTime = New System.Windows.Forms.Label()
        Me.lName1 = New System.Windows.Forms.Label()
        Me.lName0 = New System.Windows.Forms.Label()
        Me.iFace1 = New System.Windows.Forms.PictureBox()
        Me.iFace0 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.p1 = New System.Windows.Forms.Panel()
        Me.i1 = New System.Windows.Forms.PictureBox()
        Me.p0 = New System.Windows.Forms.Panel()
        Me.i0 = New System.Windows.Forms.PictureBox()
        Me.l0 = New System.Windows.Forms.Label()
        Me.l1 = New System.Windows.Forms.Label()
        Me.lCredit = New System.Windows.Forms.Label()
        Me.lCredit0 = New System.Windows.Forms.Label()
        Me.lCredit1 = New System.Windows.Forms.Label()
        Me.iCredit1 = New System.Windows.Forms.PictureBox()
        Me.iCredit0 = New System.Windows.Forms.PictureBox()
        Me.buKInfo = New System.Windows.Forms.Button()
        Me.buNext = New System.Windows.Forms.Button()
        Me.iVic0 = New System.Windows.Forms.PictureBox()
        Me.iVic1 = New System.Windows.Forms.PictureBox()
        Me.buReset = New System.Windows.Forms.Button()
        Me.l001 = New System.Windows.Forms.Label()
        Me.iLine = New System.Windows.Forms.PictureBox()
        Me.iFace045 = New System.Windows.Forms.PictureBox()
        Me.iFace145 = New System.Windows.Forms.PictureBox()
        Me.iFace044 = New System.Windows.Forms.PictureBox()
        Me.iFace144 = New System.Windows.Forms.PictureBox()
        Me.iFace043 = New System.Windows.Forms.PictureBox()
        Me.iFace143 = New System.Windows.Forms.PictureBox()
        Me.iFace042 = New System.Windows.Forms.PictureBox()
        Me.iFace142 = New System.Windows.Forms.PictureBox()
        Me.iFace041 = New System.Windows.Forms.PictureBox()
        Me.iFace141 = New System.Windows.Forms.PictureBox()
        Me.iFace035 = New System.Windows.Forms.PictureBox()
        Me.iFace135 = New System.Windows.Forms.PictureBox()
        Me.iFace034 = New System.Windows.Forms.PictureBox()
        Me.iFace134 = New System.Windows.Forms.PictureBox()
        Me.iFace033 = New System.Windows.Forms.PictureBox()
        Me.iFace133 = New System.Windows.Forms.PictureBox()
        Me.iFace032 = New System.Windows.Forms.PictureBox()
        Me.iFace132 = New System.Windows.Forms.PictureBox()
        Me.iFace031 = New System.Windows.Forms.PictureBox()
        Me.iFace131 = New System.Windows.Forms.PictureBox()
        Me.iFace025 = New System.Windows.Forms.PictureBox()
        Me.iFace125 = New System.Windows.Forms.PictureBox()
        Me.iFace024 = New System.Windows.Forms.PictureBox()
        Me.iFace124 = New System.Windows.Forms.PictureBox()
        Me.iFace023 = New System.Windows.Forms.PictureBox()
        Me.iFace123 = New System.Windows.Forms.PictureBox()
        Me.iFace022 = New System.Windows.Forms.PictureBox()
        Me.iFace122 = New System.Windows.Forms.PictureBox()
        Me.iFace021 = New System.Windows.Forms.PictureBox()
        Me.iFace121 = New System.Windows.Forms.PictureBox()
        Me.iFace100 = New System.Windows.Forms.PictureBox()
        Me.iFace000 = New System.Windows.Forms.PictureBox()
        Me.iFace015 = New System.Windows.Forms.PictureBox()
        Me.iFace115 = New System.Windows.Forms.PictureBox()
        Me.iFace014 = New System.Windows.Forms.PictureBox()
        Me.iFace114 = New System.Windows.Forms.PictureBox()
        Me.iFace013 = New System.Windows.Forms.PictureBox()
        Me.iFace113 = New System.Windows.Forms.PictureBox()
        Me.iFace012 = New System.Windows.Forms.PictureBox()
        Me.iFace112 = New System.Windows.Forms.PictureBox()
        Me.iFace011 = New System.Windows.Forms.PictureBox()
        Me.iFace111 = New System.Windows.Forms.PictureBox()
        Me.iFace005 = New System.Windows.Forms.PictureBox()
        Me.iFace105 = New System.Windows.Forms.PictureBox()
        Me.iFace004 = New System.Windows.Forms.PictureBox()
        Me.iFace104 = New System.Windows.Forms.PictureBox()
        Me.iFace003 = New System.Windows.Forms.PictureBox()
        Me.iFace103 = New System.Windows.Forms.PictureBox()
        Me.iFace002 = New System.Windows.Forms.PictureBox()
        Me.iFace102 = New System.Windows.Forms.PictureBox()
        Me.iFace001 = New System.Windows.Forms.PictureBox()
        Me.iFace101 = New System.Windows.Forms.PictureBox()
        Me.iFace140 = New System.Windows.Forms.PictureBox()
        Me.iFace130 = New System.Windows.Forms.PictureBox()
        Me.iFace040 = New System.Windows.Forms.PictureBox()
        Me.iFace030 = New System.Windows.Forms.PictureBox()
        Me.iFace120 = New System.Windows.Forms.PictureBox()
        Me.iFace110 = New System.Windows.Forms.PictureBox()
        Me.iFace020 = New System.Windows.Forms.PictureBox()
        Me.iFace010 = New System.Windows.Forms.PictureBox()
        Me.pic0 = New System.Windows.Forms.PictureBox()
        Me.lpName = New System.Windows.Forms.Label()
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.p1.SuspendLayout()
        CType(Me.i1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.p0.SuspendLayout()
        CType(Me.i0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iCredit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iCredit0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iVic0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iVic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace045, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace145, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace044, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace144, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace043, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace143, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace042, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace142, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace041, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace141, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace035, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace135, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace034, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace134, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace033, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace133, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace032, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace132, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace031, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace131, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace025, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace125, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace024, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace124, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace023, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace022, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace021, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace015, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace014, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace013, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace012, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace011, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace005, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace004, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace003, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace002, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace001, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace140, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace130, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace040, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace030, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace020, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace010, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lInfo1
        '
        Me.lInfo1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lInfo1.ForeColor = System.Drawing.Color.White
        Me.lInfo1.Location = New System.Drawing.Point(2, 54)
        Me.lInfo1.Name = "lInfo1"
        Me.lInfo1.Size = New System.Drawing.Size(327, 60)
        Me.lInfo1.TabIndex = 76
        Me.lInfo1.Text = "5個艦隊　提督30名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "艦艇　99,999隻　兵員　10,000,000名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "残存　99,999隻　撃沈　99,999隻　未帰還率　100.00％" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戦死　10,000,000名　未帰還率　100.00％"
        Me.lInfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lInfo0
        '
        Me.lInfo0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lInfo0.ForeColor = System.Drawing.Color.White
        Me.lInfo0.Location = New System.Drawing.Point(556, 54)
        Me.lInfo0.Name = "lInfo0"
        Me.lInfo0.Size = New System.Drawing.Size(327, 60)
        Me.lInfo0.TabIndex = 75
        Me.lInfo0.Text = "5個艦隊　提督30名  900,591" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "艦艇　99,999隻　兵員　10,000,000名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "残存　99,999隻　撃沈　99,999隻　未帰還率　100.00％" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戦死　10,000,000名　未帰還率　100.00％"
        '
        'lTime
        '
        Me.lTime.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lTime.ForeColor = System.Drawing.Color.White
        Me.lTime.Location = New System.Drawing.Point(1, 3)
        Me.lTime.Name = "lTime"
        Me.lTime.Size = New System.Drawing.Size(780, 12)
        Me.lTime.TabIndex = 74
        Me.lTime.Text = "　アルテア星域会戦　宇宙暦 799年　帝国暦 488年　12月　31日　1800時開戦　宇宙暦 800年　帝国暦 489年　1月　1日　1800時　決着"
        '
        'lName1
        '
        Me.lName1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lName1.ForeColor = System.Drawing.Color.White
        Me.lName1.Location = New System.Drawing.Point(29, 19)
        Me.lName1.Name = "lName1"
        Me.lName1.Size = New System.Drawing.Size(300, 28)
        Me.lName1.TabIndex = 73
        Me.lName1.Text = "同盟軍総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ヤン・ウェンリー大将"
        Me.lName1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lName0
        '
        Me.lName0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lName0.ForeColor = System.Drawing.Color.White
        Me.lName0.Location = New System.Drawing.Point(556, 19)
        Me.lName0.Name = "lName0"
        Me.lName0.Size = New System.Drawing.Size(300, 28)
        Me.lName0.TabIndex = 72
        Me.lName0.Text = "帝国軍総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラインハルト・フォン・ローエングラム上級大将"
        '
        'iFace1
        '
        Me.iFace1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace1.Location = New System.Drawing.Point(331, 19)
        Me.iFace1.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace1.Name = "iFace1"
        Me.iFace1.Size = New System.Drawing.Size(75, 95)
        Me.iFace1.TabIndex = 71
        Me.iFace1.TabStop = False
        Me.iFace1.Tag = ""
        '
        'iFace0
        '
        Me.iFace0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace0.Location = New System.Drawing.Point(479, 19)
        Me.iFace0.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace0.Name = "iFace0"
        Me.iFace0.Size = New System.Drawing.Size(75, 95)
        Me.iFace0.TabIndex = 69
        Me.iFace0.TabStop = False
        Me.iFace0.Tag = "000"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(425, 116)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(35, 14)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "総数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'p1
        '
        Me.p1.BackgroundImage = CType(resources.GetObject("p1.BackgroundImage"), System.Drawing.Image)
        Me.p1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.p1.Controls.Add(Me.i1)
        Me.p1.Location = New System.Drawing.Point(77, 117)
        Me.p1.Name = "p1"
        Me.p1.Size = New System.Drawing.Size(300, 12)
        Me.p1.TabIndex = 81
        '
        'i1
        '
        Me.i1.BackgroundImage = CType(resources.GetObject("i1.BackgroundImage"), System.Drawing.Image)
        Me.i1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.i1.Location = New System.Drawing.Point(50, 0)
        Me.i1.Name = "i1"
        Me.i1.Size = New System.Drawing.Size(100, 12)
        Me.i1.TabIndex = 19
        Me.i1.TabStop = False
        '
        'p0
        '
        Me.p0.BackgroundImage = CType(resources.GetObject("p0.BackgroundImage"), System.Drawing.Image)
        Me.p0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.p0.Controls.Add(Me.i0)
        Me.p0.Location = New System.Drawing.Point(508, 117)
        Me.p0.Name = "p0"
        Me.p0.Size = New System.Drawing.Size(300, 12)
        Me.p0.TabIndex = 77
        '
        'i0
        '
        Me.i0.BackgroundImage = CType(resources.GetObject("i0.BackgroundImage"), System.Drawing.Image)
        Me.i0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.i0.Location = New System.Drawing.Point(0, 0)
        Me.i0.Name = "i0"
        Me.i0.Size = New System.Drawing.Size(30, 12)
        Me.i0.TabIndex = 18
        Me.i0.TabStop = False
        '
        'l0
        '
        Me.l0.BackColor = System.Drawing.Color.Transparent
        Me.l0.ForeColor = System.Drawing.Color.White
        Me.l0.Location = New System.Drawing.Point(459, 118)
        Me.l0.Margin = New System.Windows.Forms.Padding(0)
        Me.l0.Name = "l0"
        Me.l0.Size = New System.Drawing.Size(50, 12)
        Me.l0.TabIndex = 78
        Me.l0.Text = "75,000隻"
        Me.l0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'l1
        '
        Me.l1.BackColor = System.Drawing.Color.Transparent
        Me.l1.ForeColor = System.Drawing.Color.White
        Me.l1.Location = New System.Drawing.Point(377, 118)
        Me.l1.Margin = New System.Windows.Forms.Padding(0)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(50, 12)
        Me.l1.TabIndex = 80
        Me.l1.Text = "75,000隻"
        Me.l1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lCredit
        '
        Me.lCredit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lCredit.ForeColor = System.Drawing.Color.White
        Me.lCredit.Location = New System.Drawing.Point(431, 515)
        Me.lCredit.Margin = New System.Windows.Forms.Padding(0)
        Me.lCredit.Name = "lCredit"
        Me.lCredit.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lCredit.Size = New System.Drawing.Size(35, 14)
        Me.lCredit.TabIndex = 87
        Me.lCredit.Text = "功績"
        Me.lCredit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lCredit0
        '
        Me.lCredit0.BackColor = System.Drawing.Color.Transparent
        Me.lCredit0.ForeColor = System.Drawing.Color.White
        Me.lCredit0.Location = New System.Drawing.Point(465, 517)
        Me.lCredit0.Margin = New System.Windows.Forms.Padding(0)
        Me.lCredit0.Name = "lCredit0"
        Me.lCredit0.Size = New System.Drawing.Size(60, 12)
        Me.lCredit0.TabIndex = 86
        Me.lCredit0.Text = "975,000pts"
        Me.lCredit0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lCredit1
        '
        Me.lCredit1.BackColor = System.Drawing.Color.Transparent
        Me.lCredit1.ForeColor = System.Drawing.Color.White
        Me.lCredit1.Location = New System.Drawing.Point(373, 517)
        Me.lCredit1.Margin = New System.Windows.Forms.Padding(0)
        Me.lCredit1.Name = "lCredit1"
        Me.lCredit1.Size = New System.Drawing.Size(60, 12)
        Me.lCredit1.TabIndex = 88
        Me.lCredit1.Text = "975,000pts"
        Me.lCredit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'iCredit1
        '
        Me.iCredit1.BackgroundImage = CType(resources.GetObject("iCredit1.BackgroundImage"), System.Drawing.Image)
        Me.iCredit1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iCredit1.Location = New System.Drawing.Point(73, 519)
        Me.iCredit1.Name = "iCredit1"
        Me.iCredit1.Size = New System.Drawing.Size(300, 9)
        Me.iCredit1.TabIndex = 90
        Me.iCredit1.TabStop = False
        '
        'iCredit0
        '
        Me.iCredit0.BackgroundImage = CType(resources.GetObject("iCredit0.BackgroundImage"), System.Drawing.Image)
        Me.iCredit0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iCredit0.Location = New System.Drawing.Point(524, 519)
        Me.iCredit0.Name = "iCredit0"
        Me.iCredit0.Size = New System.Drawing.Size(300, 9)
        Me.iCredit0.TabIndex = 91
        Me.iCredit0.TabStop = False
        '
        'buKInfo
        '
        Me.buKInfo.BackColor = System.Drawing.Color.Transparent
        Me.buKInfo.ForeColor = System.Drawing.Color.Silver
        Me.buKInfo.Location = New System.Drawing.Point(398, 531)
        Me.buKInfo.Name = "buKInfo"
        Me.buKInfo.Size = New System.Drawing.Size(100, 21)
        Me.buKInfo.TabIndex = 154
        Me.buKInfo.TabStop = False
        Me.buKInfo.Text = "獲得情報確認"
        Me.buKInfo.UseVisualStyleBackColor = False
        Me.buKInfo.Visible = False
        '
        'buNext
        '
        Me.buNext.BackColor = System.Drawing.Color.Transparent
        Me.buNext.ForeColor = System.Drawing.Color.Silver
        Me.buNext.Location = New System.Drawing.Point(764, 531)
        Me.buNext.Name = "buNext"
        Me.buNext.Size = New System.Drawing.Size(120, 21)
        Me.buNext.TabIndex = 155
        Me.buNext.TabStop = False
        Me.buNext.Text = "新たなる戦いへ"
        Me.buNext.UseVisualStyleBackColor = False
        Me.buNext.Visible = False
        '
        'iVic0
        '
        Me.iVic0.BackColor = System.Drawing.Color.Transparent
        Me.iVic0.BackgroundImage = CType(resources.GetObject("iVic0.BackgroundImage"), System.Drawing.Image)
        Me.iVic0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iVic0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iVic0.Location = New System.Drawing.Point(430, 19)
        Me.iVic0.Margin = New System.Windows.Forms.Padding(0)
        Me.iVic0.Name = "iVic0"
        Me.iVic0.Size = New System.Drawing.Size(49, 46)
        Me.iVic0.TabIndex = 157
        Me.iVic0.TabStop = False
        Me.iVic0.Tag = ""
        '
        'iVic1
        '
        Me.iVic1.BackColor = System.Drawing.Color.Transparent
        Me.iVic1.BackgroundImage = CType(resources.GetObject("iVic1.BackgroundImage"), System.Drawing.Image)
        Me.iVic1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iVic1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iVic1.Location = New System.Drawing.Point(406, 68)
        Me.iVic1.Margin = New System.Windows.Forms.Padding(0)
        Me.iVic1.Name = "iVic1"
        Me.iVic1.Size = New System.Drawing.Size(49, 46)
        Me.iVic1.TabIndex = 158
        Me.iVic1.TabStop = False
        Me.iVic1.Tag = ""
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.DarkGray
        Me.buReset.Location = New System.Drawing.Point(799, 0)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(85, 20)
        Me.buReset.TabIndex = 160
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'l001
        '
        Me.l001.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.l001.ForeColor = System.Drawing.Color.White
        Me.l001.Location = New System.Drawing.Point(4, 100)
        Me.l001.Name = "l001"
        Me.l001.Size = New System.Drawing.Size(58, 14)
        Me.l001.TabIndex = 161
        Me.l001.Text = "l001 テスト"
        Me.l001.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'iLine
        '
        Me.iLine.BackgroundImage = CType(resources.GetObject("iLine.BackgroundImage"), System.Drawing.Image)
        Me.iLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iLine.Location = New System.Drawing.Point(442, 131)
        Me.iLine.Name = "iLine"
        Me.iLine.Size = New System.Drawing.Size(1, 10)
        Me.iLine.TabIndex = 216
        Me.iLine.TabStop = False
        '
        'iFace045
        '
        Me.iFace045.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace045.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace045.Location = New System.Drawing.Point(3, 300)
        Me.iFace045.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace045.Name = "iFace045"
        Me.iFace045.Size = New System.Drawing.Size(17, 21)
        Me.iFace045.TabIndex = 276
        Me.iFace045.TabStop = False
        Me.iFace045.Tag = ""
        Me.iFace045.Visible = False
        '
        'iFace145
        '
        Me.iFace145.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace145.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace145.Location = New System.Drawing.Point(863, 300)
        Me.iFace145.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace145.Name = "iFace145"
        Me.iFace145.Size = New System.Drawing.Size(17, 21)
        Me.iFace145.TabIndex = 275
        Me.iFace145.TabStop = False
        Me.iFace145.Tag = ""
        Me.iFace145.Visible = False
        '
        'iFace044
        '
        Me.iFace044.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace044.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace044.Location = New System.Drawing.Point(20, 300)
        Me.iFace044.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace044.Name = "iFace044"
        Me.iFace044.Size = New System.Drawing.Size(17, 21)
        Me.iFace044.TabIndex = 274
        Me.iFace044.TabStop = False
        Me.iFace044.Tag = ""
        Me.iFace044.Visible = False
        '
        'iFace144
        '
        Me.iFace144.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace144.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace144.Location = New System.Drawing.Point(846, 300)
        Me.iFace144.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace144.Name = "iFace144"
        Me.iFace144.Size = New System.Drawing.Size(17, 21)
        Me.iFace144.TabIndex = 273
        Me.iFace144.TabStop = False
        Me.iFace144.Tag = ""
        Me.iFace144.Visible = False
        '
        'iFace043
        '
        Me.iFace043.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace043.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace043.Location = New System.Drawing.Point(37, 300)
        Me.iFace043.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace043.Name = "iFace043"
        Me.iFace043.Size = New System.Drawing.Size(21, 26)
        Me.iFace043.TabIndex = 272
        Me.iFace043.TabStop = False
        Me.iFace043.Tag = ""
        Me.iFace043.Visible = False
        '
        'iFace143
        '
        Me.iFace143.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace143.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace143.Location = New System.Drawing.Point(825, 300)
        Me.iFace143.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace143.Name = "iFace143"
        Me.iFace143.Size = New System.Drawing.Size(21, 26)
        Me.iFace143.TabIndex = 271
        Me.iFace143.TabStop = False
        Me.iFace143.Tag = ""
        Me.iFace143.Visible = False
        '
        'iFace042
        '
        Me.iFace042.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace042.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace042.Location = New System.Drawing.Point(58, 300)
        Me.iFace042.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace042.Name = "iFace042"
        Me.iFace042.Size = New System.Drawing.Size(21, 26)
        Me.iFace042.TabIndex = 270
        Me.iFace042.TabStop = False
        Me.iFace042.Tag = ""
        Me.iFace042.Visible = False
        '
        'iFace142
        '
        Me.iFace142.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace142.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace142.Location = New System.Drawing.Point(804, 300)
        Me.iFace142.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace142.Name = "iFace142"
        Me.iFace142.Size = New System.Drawing.Size(21, 26)
        Me.iFace142.TabIndex = 269
        Me.iFace142.TabStop = False
        Me.iFace142.Tag = ""
        Me.iFace142.Visible = False
        '
        'iFace041
        '
        Me.iFace041.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace041.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace041.Location = New System.Drawing.Point(79, 300)
        Me.iFace041.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace041.Name = "iFace041"
        Me.iFace041.Size = New System.Drawing.Size(21, 26)
        Me.iFace041.TabIndex = 268
        Me.iFace041.TabStop = False
        Me.iFace041.Tag = ""
        Me.iFace041.Visible = False
        '
        'iFace141
        '
        Me.iFace141.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace141.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace141.Location = New System.Drawing.Point(783, 300)
        Me.iFace141.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace141.Name = "iFace141"
        Me.iFace141.Size = New System.Drawing.Size(21, 26)
        Me.iFace141.TabIndex = 267
        Me.iFace141.TabStop = False
        Me.iFace141.Tag = ""
        Me.iFace141.Visible = False
        '
        'iFace035
        '
        Me.iFace035.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace035.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace035.Location = New System.Drawing.Point(3, 268)
        Me.iFace035.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace035.Name = "iFace035"
        Me.iFace035.Size = New System.Drawing.Size(17, 21)
        Me.iFace035.TabIndex = 266
        Me.iFace035.TabStop = False
        Me.iFace035.Tag = ""
        Me.iFace035.Visible = False
        '
        'iFace135
        '
        Me.iFace135.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace135.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace135.Location = New System.Drawing.Point(863, 268)
        Me.iFace135.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace135.Name = "iFace135"
        Me.iFace135.Size = New System.Drawing.Size(17, 21)
        Me.iFace135.TabIndex = 265
        Me.iFace135.TabStop = False
        Me.iFace135.Tag = ""
        Me.iFace135.Visible = False
        '
        'iFace034
        '
        Me.iFace034.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace034.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace034.Location = New System.Drawing.Point(20, 268)
        Me.iFace034.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace034.Name = "iFace034"
        Me.iFace034.Size = New System.Drawing.Size(17, 21)
        Me.iFace034.TabIndex = 264
        Me.iFace034.TabStop = False
        Me.iFace034.Tag = ""
        Me.iFace034.Visible = False
        '
        'iFace134
        '
        Me.iFace134.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace134.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace134.Location = New System.Drawing.Point(846, 268)
        Me.iFace134.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace134.Name = "iFace134"
        Me.iFace134.Size = New System.Drawing.Size(17, 21)
        Me.iFace134.TabIndex = 263
        Me.iFace134.TabStop = False
        Me.iFace134.Tag = ""
        Me.iFace134.Visible = False
        '
        'iFace033
        '
        Me.iFace033.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace033.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace033.Location = New System.Drawing.Point(37, 268)
        Me.iFace033.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace033.Name = "iFace033"
        Me.iFace033.Size = New System.Drawing.Size(21, 26)
        Me.iFace033.TabIndex = 262
        Me.iFace033.TabStop = False
        Me.iFace033.Tag = ""
        Me.iFace033.Visible = False
        '
        'iFace133
        '
        Me.iFace133.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace133.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace133.Location = New System.Drawing.Point(825, 268)
        Me.iFace133.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace133.Name = "iFace133"
        Me.iFace133.Size = New System.Drawing.Size(21, 26)
        Me.iFace133.TabIndex = 261
        Me.iFace133.TabStop = False
        Me.iFace133.Tag = ""
        Me.iFace133.Visible = False
        '
        'iFace032
        '
        Me.iFace032.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace032.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace032.Location = New System.Drawing.Point(58, 268)
        Me.iFace032.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace032.Name = "iFace032"
        Me.iFace032.Size = New System.Drawing.Size(21, 26)
        Me.iFace032.TabIndex = 260
        Me.iFace032.TabStop = False
        Me.iFace032.Tag = ""
        Me.iFace032.Visible = False
        '
        'iFace132
        '
        Me.iFace132.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace132.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace132.Location = New System.Drawing.Point(804, 268)
        Me.iFace132.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace132.Name = "iFace132"
        Me.iFace132.Size = New System.Drawing.Size(21, 26)
        Me.iFace132.TabIndex = 259
        Me.iFace132.TabStop = False
        Me.iFace132.Tag = ""
        Me.iFace132.Visible = False
        '
        'iFace031
        '
        Me.iFace031.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace031.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace031.Location = New System.Drawing.Point(79, 268)
        Me.iFace031.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace031.Name = "iFace031"
        Me.iFace031.Size = New System.Drawing.Size(21, 26)
        Me.iFace031.TabIndex = 258
        Me.iFace031.TabStop = False
        Me.iFace031.Tag = ""
        Me.iFace031.Visible = False
        '
        'iFace131
        '
        Me.iFace131.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace131.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace131.Location = New System.Drawing.Point(783, 268)
        Me.iFace131.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace131.Name = "iFace131"
        Me.iFace131.Size = New System.Drawing.Size(21, 26)
        Me.iFace131.TabIndex = 257
        Me.iFace131.TabStop = False
        Me.iFace131.Tag = ""
        Me.iFace131.Visible = False
        '
        'iFace025
        '
        Me.iFace025.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace025.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace025.Location = New System.Drawing.Point(3, 236)
        Me.iFace025.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace025.Name = "iFace025"
        Me.iFace025.Size = New System.Drawing.Size(17, 21)
        Me.iFace025.TabIndex = 256
        Me.iFace025.TabStop = False
        Me.iFace025.Tag = ""
        Me.iFace025.Visible = False
        '
        'iFace125
        '
        Me.iFace125.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace125.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace125.Location = New System.Drawing.Point(863, 236)
        Me.iFace125.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace125.Name = "iFace125"
        Me.iFace125.Size = New System.Drawing.Size(17, 21)
        Me.iFace125.TabIndex = 255
        Me.iFace125.TabStop = False
        Me.iFace125.Tag = ""
        Me.iFace125.Visible = False
        '
        'iFace024
        '
        Me.iFace024.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace024.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace024.Location = New System.Drawing.Point(20, 236)
        Me.iFace024.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace024.Name = "iFace024"
        Me.iFace024.Size = New System.Drawing.Size(17, 21)
        Me.iFace024.TabIndex = 254
        Me.iFace024.TabStop = False
        Me.iFace024.Tag = ""
        Me.iFace024.Visible = False
        '
        'iFace124
        '
        Me.iFace124.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace124.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace124.Location = New System.Drawing.Point(846, 236)
        Me.iFace124.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace124.Name = "iFace124"
        Me.iFace124.Size = New System.Drawing.Size(17, 21)
        Me.iFace124.TabIndex = 253
        Me.iFace124.TabStop = False
        Me.iFace124.Tag = ""
        Me.iFace124.Visible = False
        '
        'iFace023
        '
        Me.iFace023.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace023.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace023.Location = New System.Drawing.Point(37, 236)
        Me.iFace023.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace023.Name = "iFace023"
        Me.iFace023.Size = New System.Drawing.Size(21, 26)
        Me.iFace023.TabIndex = 252
        Me.iFace023.TabStop = False
        Me.iFace023.Tag = ""
        Me.iFace023.Visible = False
        '
        'iFace123
        '
        Me.iFace123.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace123.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace123.Location = New System.Drawing.Point(825, 236)
        Me.iFace123.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace123.Name = "iFace123"
        Me.iFace123.Size = New System.Drawing.Size(21, 26)
        Me.iFace123.TabIndex = 251
        Me.iFace123.TabStop = False
        Me.iFace123.Tag = ""
        Me.iFace123.Visible = False
        '
        'iFace022
        '
        Me.iFace022.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace022.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace022.Location = New System.Drawing.Point(58, 236)
        Me.iFace022.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace022.Name = "iFace022"
        Me.iFace022.Size = New System.Drawing.Size(21, 26)
        Me.iFace022.TabIndex = 250
        Me.iFace022.TabStop = False
        Me.iFace022.Tag = ""
        Me.iFace022.Visible = False
        '
        'iFace122
        '
        Me.iFace122.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace122.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace122.Location = New System.Drawing.Point(804, 236)
        Me.iFace122.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace122.Name = "iFace122"
        Me.iFace122.Size = New System.Drawing.Size(21, 26)
        Me.iFace122.TabIndex = 249
        Me.iFace122.TabStop = False
        Me.iFace122.Tag = ""
        Me.iFace122.Visible = False
        '
        'iFace021
        '
        Me.iFace021.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace021.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace021.Location = New System.Drawing.Point(79, 236)
        Me.iFace021.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace021.Name = "iFace021"
        Me.iFace021.Size = New System.Drawing.Size(21, 26)
        Me.iFace021.TabIndex = 248
        Me.iFace021.TabStop = False
        Me.iFace021.Tag = ""
        Me.iFace021.Visible = False
        '
        'iFace121
        '
        Me.iFace121.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace121.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace121.Location = New System.Drawing.Point(783, 236)
        Me.iFace121.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace121.Name = "iFace121"
        Me.iFace121.Size = New System.Drawing.Size(21, 26)
        Me.iFace121.TabIndex = 247
        Me.iFace121.TabStop = False
        Me.iFace121.Tag = ""
        Me.iFace121.Visible = False
        '
        'iFace100
        '
        Me.iFace100.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace100.Location = New System.Drawing.Point(855, 132)
        Me.iFace100.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace100.Name = "iFace100"
        Me.iFace100.Size = New System.Drawing.Size(25, 32)
        Me.iFace100.TabIndex = 246
        Me.iFace100.TabStop = False
        Me.iFace100.Tag = ""
        Me.iFace100.Visible = False
        '
        'iFace000
        '
        Me.iFace000.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace000.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace000.Location = New System.Drawing.Point(4, 132)
        Me.iFace000.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace000.Name = "iFace000"
        Me.iFace000.Size = New System.Drawing.Size(25, 32)
        Me.iFace000.TabIndex = 245
        Me.iFace000.TabStop = False
        Me.iFace000.Tag = "000"
        Me.iFace000.Visible = False
        '
        'iFace015
        '
        Me.iFace015.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace015.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace015.Location = New System.Drawing.Point(3, 202)
        Me.iFace015.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace015.Name = "iFace015"
        Me.iFace015.Size = New System.Drawing.Size(17, 21)
        Me.iFace015.TabIndex = 244
        Me.iFace015.TabStop = False
        Me.iFace015.Tag = ""
        Me.iFace015.Visible = False
        '
        'iFace115
        '
        Me.iFace115.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace115.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace115.Location = New System.Drawing.Point(863, 204)
        Me.iFace115.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace115.Name = "iFace115"
        Me.iFace115.Size = New System.Drawing.Size(17, 21)
        Me.iFace115.TabIndex = 243
        Me.iFace115.TabStop = False
        Me.iFace115.Tag = ""
        Me.iFace115.Visible = False
        '
        'iFace014
        '
        Me.iFace014.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace014.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace014.Location = New System.Drawing.Point(20, 202)
        Me.iFace014.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace014.Name = "iFace014"
        Me.iFace014.Size = New System.Drawing.Size(17, 21)
        Me.iFace014.TabIndex = 242
        Me.iFace014.TabStop = False
        Me.iFace014.Tag = ""
        Me.iFace014.Visible = False
        '
        'iFace114
        '
        Me.iFace114.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace114.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace114.Location = New System.Drawing.Point(846, 204)
        Me.iFace114.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace114.Name = "iFace114"
        Me.iFace114.Size = New System.Drawing.Size(17, 21)
        Me.iFace114.TabIndex = 241
        Me.iFace114.TabStop = False
        Me.iFace114.Tag = ""
        Me.iFace114.Visible = False
        '
        'iFace013
        '
        Me.iFace013.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace013.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace013.Location = New System.Drawing.Point(37, 202)
        Me.iFace013.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace013.Name = "iFace013"
        Me.iFace013.Size = New System.Drawing.Size(21, 26)
        Me.iFace013.TabIndex = 240
        Me.iFace013.TabStop = False
        Me.iFace013.Tag = ""
        Me.iFace013.Visible = False
        '
        'iFace113
        '
        Me.iFace113.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace113.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace113.Location = New System.Drawing.Point(825, 204)
        Me.iFace113.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace113.Name = "iFace113"
        Me.iFace113.Size = New System.Drawing.Size(21, 26)
        Me.iFace113.TabIndex = 239
        Me.iFace113.TabStop = False
        Me.iFace113.Tag = ""
        Me.iFace113.Visible = False
        '
        'iFace012
        '
        Me.iFace012.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace012.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace012.Location = New System.Drawing.Point(58, 202)
        Me.iFace012.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace012.Name = "iFace012"
        Me.iFace012.Size = New System.Drawing.Size(21, 26)
        Me.iFace012.TabIndex = 238
        Me.iFace012.TabStop = False
        Me.iFace012.Tag = ""
        Me.iFace012.Visible = False
        '
        'iFace112
        '
        Me.iFace112.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace112.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace112.Location = New System.Drawing.Point(804, 204)
        Me.iFace112.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace112.Name = "iFace112"
        Me.iFace112.Size = New System.Drawing.Size(21, 26)
        Me.iFace112.TabIndex = 237
        Me.iFace112.TabStop = False
        Me.iFace112.Tag = ""
        Me.iFace112.Visible = False
        '
        'iFace011
        '
        Me.iFace011.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace011.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace011.Location = New System.Drawing.Point(79, 202)
        Me.iFace011.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace011.Name = "iFace011"
        Me.iFace011.Size = New System.Drawing.Size(21, 26)
        Me.iFace011.TabIndex = 236
        Me.iFace011.TabStop = False
        Me.iFace011.Tag = ""
        Me.iFace011.Visible = False
        '
        'iFace111
        '
        Me.iFace111.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace111.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace111.Location = New System.Drawing.Point(783, 204)
        Me.iFace111.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace111.Name = "iFace111"
        Me.iFace111.Size = New System.Drawing.Size(21, 26)
        Me.iFace111.TabIndex = 235
        Me.iFace111.TabStop = False
        Me.iFace111.Tag = ""
        Me.iFace111.Visible = False
        '
        'iFace005
        '
        Me.iFace005.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace005.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace005.Location = New System.Drawing.Point(3, 172)
        Me.iFace005.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace005.Name = "iFace005"
        Me.iFace005.Size = New System.Drawing.Size(17, 21)
        Me.iFace005.TabIndex = 234
        Me.iFace005.TabStop = False
        Me.iFace005.Tag = ""
        Me.iFace005.Visible = False
        '
        'iFace105
        '
        Me.iFace105.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace105.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace105.Location = New System.Drawing.Point(863, 172)
        Me.iFace105.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace105.Name = "iFace105"
        Me.iFace105.Size = New System.Drawing.Size(17, 21)
        Me.iFace105.TabIndex = 233
        Me.iFace105.TabStop = False
        Me.iFace105.Tag = ""
        Me.iFace105.Visible = False
        '
        'iFace004
        '
        Me.iFace004.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace004.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace004.Location = New System.Drawing.Point(20, 172)
        Me.iFace004.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace004.Name = "iFace004"
        Me.iFace004.Size = New System.Drawing.Size(17, 21)
        Me.iFace004.TabIndex = 232
        Me.iFace004.TabStop = False
        Me.iFace004.Tag = ""
        Me.iFace004.Visible = False
        '
        'iFace104
        '
        Me.iFace104.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace104.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace104.Location = New System.Drawing.Point(846, 172)
        Me.iFace104.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace104.Name = "iFace104"
        Me.iFace104.Size = New System.Drawing.Size(17, 21)
        Me.iFace104.TabIndex = 231
        Me.iFace104.TabStop = False
        Me.iFace104.Tag = ""
        Me.iFace104.Visible = False
        '
        'iFace003
        '
        Me.iFace003.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace003.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace003.Location = New System.Drawing.Point(37, 172)
        Me.iFace003.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace003.Name = "iFace003"
        Me.iFace003.Size = New System.Drawing.Size(21, 26)
        Me.iFace003.TabIndex = 230
        Me.iFace003.TabStop = False
        Me.iFace003.Tag = ""
        Me.iFace003.Visible = False
        '
        'iFace103
        '
        Me.iFace103.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace103.Location = New System.Drawing.Point(825, 172)
        Me.iFace103.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace103.Name = "iFace103"
        Me.iFace103.Size = New System.Drawing.Size(21, 26)
        Me.iFace103.TabIndex = 229
        Me.iFace103.TabStop = False
        Me.iFace103.Tag = ""
        Me.iFace103.Visible = False
        '
        'iFace002
        '
        Me.iFace002.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace002.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace002.Location = New System.Drawing.Point(58, 172)
        Me.iFace002.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace002.Name = "iFace002"
        Me.iFace002.Size = New System.Drawing.Size(21, 26)
        Me.iFace002.TabIndex = 228
        Me.iFace002.TabStop = False
        Me.iFace002.Tag = ""
        Me.iFace002.Visible = False
        '
        'iFace102
        '
        Me.iFace102.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace102.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace102.Location = New System.Drawing.Point(804, 172)
        Me.iFace102.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace102.Name = "iFace102"
        Me.iFace102.Size = New System.Drawing.Size(21, 26)
        Me.iFace102.TabIndex = 227
        Me.iFace102.TabStop = False
        Me.iFace102.Tag = ""
        Me.iFace102.Visible = False
        '
        'iFace001
        '
        Me.iFace001.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace001.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace001.Location = New System.Drawing.Point(79, 172)
        Me.iFace001.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace001.Name = "iFace001"
        Me.iFace001.Size = New System.Drawing.Size(21, 26)
        Me.iFace001.TabIndex = 226
        Me.iFace001.TabStop = False
        Me.iFace001.Tag = ""
        Me.iFace001.Visible = False
        '
        'iFace101
        '
        Me.iFace101.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace101.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace101.Location = New System.Drawing.Point(783, 172)
        Me.iFace101.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace101.Name = "iFace101"
        Me.iFace101.Size = New System.Drawing.Size(21, 26)
        Me.iFace101.TabIndex = 225
        Me.iFace101.TabStop = False
        Me.iFace101.Tag = ""
        Me.iFace101.Visible = False
        '
        'iFace140
        '
        Me.iFace140.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace140.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace140.Location = New System.Drawing.Point(758, 300)
        Me.iFace140.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace140.Name = "iFace140"
        Me.iFace140.Size = New System.Drawing.Size(25, 32)
        Me.iFace140.TabIndex = 224
        Me.iFace140.TabStop = False
        Me.iFace140.Tag = ""
        Me.iFace140.Visible = False
        '
        'iFace130
        '
        Me.iFace130.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace130.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace130.Location = New System.Drawing.Point(758, 268)
        Me.iFace130.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace130.Name = "iFace130"
        Me.iFace130.Size = New System.Drawing.Size(25, 32)
        Me.iFace130.TabIndex = 223
        Me.iFace130.TabStop = False
        Me.iFace130.Tag = ""
        Me.iFace130.Visible = False
        '
        'iFace040
        '
        Me.iFace040.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace040.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace040.Location = New System.Drawing.Point(100, 300)
        Me.iFace040.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace040.Name = "iFace040"
        Me.iFace040.Size = New System.Drawing.Size(25, 32)
        Me.iFace040.TabIndex = 222
        Me.iFace040.TabStop = False
        Me.iFace040.Tag = ""
        Me.iFace040.Visible = False
        '
        'iFace030
        '
        Me.iFace030.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace030.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace030.Location = New System.Drawing.Point(100, 268)
        Me.iFace030.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace030.Name = "iFace030"
        Me.iFace030.Size = New System.Drawing.Size(25, 32)
        Me.iFace030.TabIndex = 221
        Me.iFace030.TabStop = False
        Me.iFace030.Tag = ""
        Me.iFace030.Visible = False
        '
        'iFace120
        '
        Me.iFace120.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace120.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace120.Location = New System.Drawing.Point(758, 236)
        Me.iFace120.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace120.Name = "iFace120"
        Me.iFace120.Size = New System.Drawing.Size(25, 32)
        Me.iFace120.TabIndex = 220
        Me.iFace120.TabStop = False
        Me.iFace120.Tag = ""
        Me.iFace120.Visible = False
        '
        'iFace110
        '
        Me.iFace110.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace110.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace110.Location = New System.Drawing.Point(758, 204)
        Me.iFace110.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace110.Name = "iFace110"
        Me.iFace110.Size = New System.Drawing.Size(25, 32)
        Me.iFace110.TabIndex = 219
        Me.iFace110.TabStop = False
        Me.iFace110.Tag = ""
        Me.iFace110.Visible = False
        '
        'iFace020
        '
        Me.iFace020.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace020.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace020.Location = New System.Drawing.Point(100, 236)
        Me.iFace020.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace020.Name = "iFace020"
        Me.iFace020.Size = New System.Drawing.Size(25, 32)
        Me.iFace020.TabIndex = 218
        Me.iFace020.TabStop = False
        Me.iFace020.Tag = ""
        Me.iFace020.Visible = False
        '
        'iFace010
        '
        Me.iFace010.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace010.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace010.Location = New System.Drawing.Point(100, 204)
        Me.iFace010.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace010.Name = "iFace010"
        Me.iFace010.Size = New System.Drawing.Size(25, 32)
        Me.iFace010.TabIndex = 217
        Me.iFace010.TabStop = False
        Me.iFace010.Tag = ""
        Me.iFace010.Visible = False
        '
        'pic0
        '
        Me.pic0.BackgroundImage = CType(resources.GetObject("pic0.BackgroundImage"), System.Drawing.Image)
        Me.pic0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic0.Location = New System.Drawing.Point(3, 131)
        Me.pic0.Name = "pic0"
        Me.pic0.Size = New System.Drawing.Size(881, 379)
        Me.pic0.TabIndex = 277
        Me.pic0.TabStop = False
        '
        'lpName
        '
        Me.lpName.AutoSize = True
        Me.lpName.BackColor = System.Drawing.Color.SeaShell
        Me.lpName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lpName.ForeColor = System.Drawing.Color.Black
        Me.lpName.Location = New System.Drawing.Point(480, 484)
        Me.lpName.Name = "lpName"
        Me.lpName.Size = New System.Drawing.Size(124, 12)
        Me.lpName.TabIndex = 163
        Me.lpName.Text = "No0 ジュピター：ドラゴニア"
        Me.lpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'f_39Assesse2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ControlBox = False
        Me.Controls.Add(Me.iFace045)
        Me.Controls.Add(Me.iFace145)
        Me.Controls.Add(Me.iFace044)
        Me.Controls.Add(Me.iFace144)
        Me.Controls.Add(Me.iFace043)
        Me.Controls.Add(Me.iFace143)
        Me.Controls.Add(Me.iFace042)
        Me.Controls.Add(Me.iFace142)
        Me.Controls.Add(Me.iFace041)
        Me.Controls.Add(Me.iFace141)
        Me.Controls.Add(Me.iFace035)
        Me.Controls.Add(Me.iFace135)
        Me.Controls.Add(Me.iFace034)
        Me.Controls.Add(Me.iFace134)
        Me.Controls.Add(Me.iFace033)
        Me.Controls.Add(Me.iFace133)
        Me.Controls.Add(Me.iFace032)
        Me.Controls.Add(Me.iFace132)
        Me.Controls.Add(Me.iFace031)
        Me.Controls.Add(Me.iFace131)
        Me.Controls.Add(Me.iFace025)
        Me.Controls.Add(Me.iFace125)
        Me.Controls.Add(Me.iFace024)
        Me.Controls.Add(Me.iFace124)
        Me.Controls.Add(Me.iFace023)
        Me.Controls.Add(Me.iFace123)
        Me.Controls.Add(Me.iFace022)
        Me.Controls.Add(Me.iFace122)
        Me.Controls.Add(Me.iFace021)
        Me.Controls.Add(Me.iFace121)
        Me.Controls.Add(Me.iFace100)
        Me.Controls.Add(Me.iFace000)
        Me.Controls.Add(Me.iFace015)
        Me.Controls.Add(Me.iFace115)
        Me.Controls.Add(Me.iFace014)
        Me.Controls.Add(Me.iFace114)
        Me.Controls.Add(Me.iFace013)
        Me.Controls.Add(Me.iFace113)
        Me.Controls.Add(Me.iFace012)
        Me.Controls.Add(Me.iFace112)
        Me.Controls.Add(Me.iFace011)
        Me.Controls.Add(Me.iFace111)
        Me.Controls.Add(Me.iFace005)
        Me.Controls.Add(Me.iFace105)
        Me.Controls.Add(Me.iFace004)
        Me.Controls.Add(Me.iFace104)
        Me.Controls.Add(Me.iFace003)
        Me.Controls.Add(Me.iFace103)
        Me.Controls.Add(Me.iFace002)
        Me.Controls.Add(Me.iFace102)
        Me.Controls.Add(Me.iFace001)
        Me.Controls.Add(Me.iFace101)
        Me.Controls.Add(Me.iFace140)
        Me.Controls.Add(Me.iFace130)
        Me.Controls.Add(Me.iFace040)
        Me.Controls.Add(Me.iFace030)
        Me.Controls.Add(Me.iFace120)
        Me.Controls.Add(Me.iFace110)
        Me.Controls.Add(Me.iFace020)
        Me.Controls.Add(Me.iFace010)
        Me.Controls.Add(Me.iLine)
        Me.Controls.Add(Me.lpName)
        Me.Controls.Add(Me.l001)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.iVic1)
        Me.Controls.Add(Me.iVic0)
        Me.Controls.Add(Me.buNext)
        Me.Controls.Add(Me.buKInfo)
        Me.Controls.Add(Me.iCredit0)
        Me.Controls.Add(Me.iCredit1)
        Me.Controls.Add(Me.lCredit)
        Me.Controls.Add(Me.lCredit0)
        Me.Controls.Add(Me.lCredit1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.p1)
        Me.Controls.Add(Me.p0)
        Me.Controls.Add(Me.l0)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.lInfo1)
        Me.Controls.Add(Me.lInfo0)
        Me.Controls.Add(Me.lTime)
        Me.Controls.Add(Me.lName1)
        Me.Controls.Add(Me.lName0)
        Me.Controls.Add(Me.iFace1)
        Me.Controls.Add(Me.iFace0)
        Me.Controls.Add(Me.pic0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_39Assesse2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "評価"
        Me.ClientSize = New System.Drawing.Size(886, 553)
        CType(Me.iFace1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.p1.ResumeLayout(False)
        CType(Me.i1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.p0.ResumeLayout(False)
        CType(Me.i0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iCredit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iCredit0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iVic0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iVic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace045, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace044, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace144, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace043, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace143, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace042, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace142, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace041, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace141, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace035, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace135, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace034, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace134, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace033, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace133, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace032, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace132, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace031, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace131, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace025, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace024, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace124, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace023, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace022, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace021, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace015, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace014, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace013, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace012, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace011, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace005, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace004, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace003, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace002, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace001, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace140, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace130, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace040, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace030, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace120, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace020, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace010, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
