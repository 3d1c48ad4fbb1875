<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jikken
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jikken))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picTesD = New System.Windows.Forms.PictureBox()
        Me.lN00 = New System.Windows.Forms.Label()
        Me.GB0 = New System.Windows.Forms.GroupBox()
        Me.lN05 = New System.Windows.Forms.Label()
        Me.lN04 = New System.Windows.Forms.Label()
        Me.iFace05 = New System.Windows.Forms.PictureBox()
        Me.iFace04 = New System.Windows.Forms.PictureBox()
        Me.lN03 = New System.Windows.Forms.Label()
        Me.lN02 = New System.Windows.Forms.Label()
        Me.lN01 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.iFace00 = New System.Windows.Forms.PictureBox()
        Me.iFace01 = New System.Windows.Forms.PictureBox()
        Me.iFace02 = New System.Windows.Forms.PictureBox()
        Me.iFace03 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.lN15 = New System.Windows.Forms.Label()
        Me.lN14 = New System.Windows.Forms.Label()
        Me.iFace15 = New System.Windows.Forms.PictureBox()
        Me.iFace14 = New System.Windows.Forms.PictureBox()
        Me.lN10 = New System.Windows.Forms.Label()
        Me.lN13 = New System.Windows.Forms.Label()
        Me.iFace10 = New System.Windows.Forms.PictureBox()
        Me.iFace11 = New System.Windows.Forms.PictureBox()
        Me.lN12 = New System.Windows.Forms.Label()
        Me.iFace12 = New System.Windows.Forms.PictureBox()
        Me.iFace13 = New System.Windows.Forms.PictureBox()
        Me.lN11 = New System.Windows.Forms.Label()
        Me.bu04 = New System.Windows.Forms.Button()
        Me.bu03 = New System.Windows.Forms.Button()
        Me.bu02 = New System.Windows.Forms.Button()
        Me.bu01 = New System.Windows.Forms.Button()
        Me.bu00 = New System.Windows.Forms.Button()
        Me.bu14 = New System.Windows.Forms.Button()
        Me.bu13 = New System.Windows.Forms.Button()
        Me.bu12 = New System.Windows.Forms.Button()
        Me.bu11 = New System.Windows.Forms.Button()
        Me.bu10 = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTesD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB0.SuspendLayout()
        CType(Me.iFace05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace03, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB1.SuspendLayout()
        CType(Me.iFace15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(506, 93)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(96, 96)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'picTesD
        '
        Me.picTesD.BackColor = System.Drawing.Color.Transparent
        Me.picTesD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picTesD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTesD.Image = CType(resources.GetObject("picTesD.Image"), System.Drawing.Image)
        Me.picTesD.Location = New System.Drawing.Point(506, 230)
        Me.picTesD.Name = "picTesD"
        Me.picTesD.Size = New System.Drawing.Size(96, 96)
        Me.picTesD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTesD.TabIndex = 64
        Me.picTesD.TabStop = False
        '
        'lN00
        '
        Me.lN00.ForeColor = System.Drawing.Color.White
        Me.lN00.Location = New System.Drawing.Point(2, 9)
        Me.lN00.Name = "lN00"
        Me.lN00.Size = New System.Drawing.Size(229, 24)
        Me.lN00.TabIndex = 66
        Me.lN00.Tag = "00"
        Me.lN00.Text = "帝国軍　総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラインハルト・フォン・ローエングラム上級大将"
        '
        'GB0
        '
        Me.GB0.BackColor = System.Drawing.Color.Transparent
        Me.GB0.Controls.Add(Me.lN05)
        Me.GB0.Controls.Add(Me.lN04)
        Me.GB0.Controls.Add(Me.iFace05)
        Me.GB0.Controls.Add(Me.iFace04)
        Me.GB0.Controls.Add(Me.lN03)
        Me.GB0.Controls.Add(Me.lN02)
        Me.GB0.Controls.Add(Me.lN01)
        Me.GB0.Controls.Add(Me.Label1)
        Me.GB0.Controls.Add(Me.iFace00)
        Me.GB0.Controls.Add(Me.iFace01)
        Me.GB0.Controls.Add(Me.iFace02)
        Me.GB0.Controls.Add(Me.iFace03)
        Me.GB0.Controls.Add(Me.Label15)
        Me.GB0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GB0.Location = New System.Drawing.Point(637, 66)
        Me.GB0.Name = "GB0"
        Me.GB0.Size = New System.Drawing.Size(29, 380)
        Me.GB0.TabIndex = 67
        Me.GB0.TabStop = False
        Me.GB0.Visible = False
        '
        'lN05
        '
        Me.lN05.Location = New System.Drawing.Point(49, 297)
        Me.lN05.Name = "lN05"
        Me.lN05.Size = New System.Drawing.Size(229, 24)
        Me.lN05.TabIndex = 25
        Me.lN05.Tag = "05"
        Me.lN05.Text = "帝国軍　第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パウル・フォン・オーベルシュタイン上級大将"
        '
        'lN04
        '
        Me.lN04.Location = New System.Drawing.Point(6, 270)
        Me.lN04.Name = "lN04"
        Me.lN04.Size = New System.Drawing.Size(229, 24)
        Me.lN04.TabIndex = 24
        Me.lN04.Tag = "04"
        Me.lN04.Text = "帝国軍　第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パウル・フォン・オーベルシュタイン上級大将"
        '
        'iFace05
        '
        Me.iFace05.BackgroundImage = CType(resources.GetObject("iFace05.BackgroundImage"), System.Drawing.Image)
        Me.iFace05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace05.Location = New System.Drawing.Point(51, 321)
        Me.iFace05.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace05.Name = "iFace05"
        Me.iFace05.Size = New System.Drawing.Size(40, 50)
        Me.iFace05.TabIndex = 23
        Me.iFace05.TabStop = False
        Me.iFace05.Tag = "05"
        '
        'iFace04
        '
        Me.iFace04.BackgroundImage = CType(resources.GetObject("iFace04.BackgroundImage"), System.Drawing.Image)
        Me.iFace04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace04.Location = New System.Drawing.Point(6, 294)
        Me.iFace04.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace04.Name = "iFace04"
        Me.iFace04.Size = New System.Drawing.Size(40, 50)
        Me.iFace04.TabIndex = 22
        Me.iFace04.TabStop = False
        Me.iFace04.Tag = "04"
        '
        'lN03
        '
        Me.lN03.Location = New System.Drawing.Point(94, 194)
        Me.lN03.Name = "lN03"
        Me.lN03.Size = New System.Drawing.Size(229, 24)
        Me.lN03.TabIndex = 21
        Me.lN03.Tag = "03"
        Me.lN03.Text = "帝国軍　第１艦隊　参謀長" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パウル・フォン・オーベルシュタイン上級大将" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lN02
        '
        Me.lN02.Location = New System.Drawing.Point(49, 167)
        Me.lN02.Name = "lN02"
        Me.lN02.Size = New System.Drawing.Size(229, 24)
        Me.lN02.TabIndex = 20
        Me.lN02.Tag = "02"
        Me.lN02.Text = "帝国軍　第１艦隊　第２副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "アーダルベルト・フォン・ファーレンハイ" & _
    "ト上級大将" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lN01
        '
        Me.lN01.Location = New System.Drawing.Point(7, 140)
        Me.lN01.Name = "lN01"
        Me.lN01.Size = New System.Drawing.Size(229, 24)
        Me.lN01.TabIndex = 19
        Me.lN01.Tag = "01"
        Me.lN01.Text = "帝国軍　第１艦隊　第１副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ウィリバルト・ヨアヒム・フォン・メルカッツ上級大将"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(229, 24)
        Me.Label1.TabIndex = 18
        Me.Label1.Tag = "00"
        Me.Label1.Text = "帝国軍　総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラインハルト・フォン・ローエングラム上級大将"
        '
        'iFace00
        '
        Me.iFace00.BackgroundImage = CType(resources.GetObject("iFace00.BackgroundImage"), System.Drawing.Image)
        Me.iFace00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iFace00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace00.Location = New System.Drawing.Point(6, 39)
        Me.iFace00.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace00.Name = "iFace00"
        Me.iFace00.Size = New System.Drawing.Size(75, 95)
        Me.iFace00.TabIndex = 13
        Me.iFace00.TabStop = False
        Me.iFace00.Tag = "00"
        '
        'iFace01
        '
        Me.iFace01.BackgroundImage = CType(resources.GetObject("iFace01.BackgroundImage"), System.Drawing.Image)
        Me.iFace01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace01.Location = New System.Drawing.Point(6, 164)
        Me.iFace01.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace01.Name = "iFace01"
        Me.iFace01.Size = New System.Drawing.Size(40, 50)
        Me.iFace01.TabIndex = 14
        Me.iFace01.TabStop = False
        Me.iFace01.Tag = "01"
        '
        'iFace02
        '
        Me.iFace02.BackgroundImage = CType(resources.GetObject("iFace02.BackgroundImage"), System.Drawing.Image)
        Me.iFace02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace02.Location = New System.Drawing.Point(51, 191)
        Me.iFace02.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace02.Name = "iFace02"
        Me.iFace02.Size = New System.Drawing.Size(40, 50)
        Me.iFace02.TabIndex = 15
        Me.iFace02.TabStop = False
        Me.iFace02.Tag = "02"
        '
        'iFace03
        '
        Me.iFace03.BackgroundImage = CType(resources.GetObject("iFace03.BackgroundImage"), System.Drawing.Image)
        Me.iFace03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace03.Location = New System.Drawing.Point(96, 218)
        Me.iFace03.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace03.Name = "iFace03"
        Me.iFace03.Size = New System.Drawing.Size(40, 50)
        Me.iFace03.TabIndex = 16
        Me.iFace03.TabStop = False
        Me.iFace03.Tag = "03"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(229, 12)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "ラインハルト・フォン・ローエングラム元帥"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GB1
        '
        Me.GB1.BackColor = System.Drawing.Color.Transparent
        Me.GB1.Controls.Add(Me.lN15)
        Me.GB1.Controls.Add(Me.lN14)
        Me.GB1.Controls.Add(Me.iFace15)
        Me.GB1.Controls.Add(Me.iFace14)
        Me.GB1.Controls.Add(Me.lN10)
        Me.GB1.Controls.Add(Me.lN13)
        Me.GB1.Controls.Add(Me.iFace10)
        Me.GB1.Controls.Add(Me.iFace11)
        Me.GB1.Controls.Add(Me.lN12)
        Me.GB1.Controls.Add(Me.iFace12)
        Me.GB1.Controls.Add(Me.iFace13)
        Me.GB1.Controls.Add(Me.lN11)
        Me.GB1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GB1.Location = New System.Drawing.Point(672, 66)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(28, 380)
        Me.GB1.TabIndex = 68
        Me.GB1.TabStop = False
        Me.GB1.Visible = False
        '
        'lN15
        '
        Me.lN15.BackColor = System.Drawing.Color.Transparent
        Me.lN15.Location = New System.Drawing.Point(49, 297)
        Me.lN15.Name = "lN15"
        Me.lN15.Size = New System.Drawing.Size(229, 24)
        Me.lN15.TabIndex = 28
        Me.lN15.Tag = "15"
        Me.lN15.Text = "同盟軍　第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ムライ中将"
        '
        'lN14
        '
        Me.lN14.BackColor = System.Drawing.Color.Transparent
        Me.lN14.Location = New System.Drawing.Point(6, 270)
        Me.lN14.Name = "lN14"
        Me.lN14.Size = New System.Drawing.Size(229, 24)
        Me.lN14.TabIndex = 27
        Me.lN14.Tag = "14"
        Me.lN14.Text = "同盟軍　第１艦隊　幕僚" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ムライ中将"
        '
        'iFace15
        '
        Me.iFace15.BackColor = System.Drawing.Color.Transparent
        Me.iFace15.BackgroundImage = CType(resources.GetObject("iFace15.BackgroundImage"), System.Drawing.Image)
        Me.iFace15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace15.Location = New System.Drawing.Point(51, 321)
        Me.iFace15.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace15.Name = "iFace15"
        Me.iFace15.Size = New System.Drawing.Size(40, 50)
        Me.iFace15.TabIndex = 26
        Me.iFace15.TabStop = False
        Me.iFace15.Tag = "15"
        '
        'iFace14
        '
        Me.iFace14.BackColor = System.Drawing.Color.Transparent
        Me.iFace14.BackgroundImage = CType(resources.GetObject("iFace14.BackgroundImage"), System.Drawing.Image)
        Me.iFace14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace14.Location = New System.Drawing.Point(6, 294)
        Me.iFace14.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace14.Name = "iFace14"
        Me.iFace14.Size = New System.Drawing.Size(40, 50)
        Me.iFace14.TabIndex = 25
        Me.iFace14.TabStop = False
        Me.iFace14.Tag = "14"
        '
        'lN10
        '
        Me.lN10.BackColor = System.Drawing.Color.Transparent
        Me.lN10.Location = New System.Drawing.Point(6, 15)
        Me.lN10.Name = "lN10"
        Me.lN10.Size = New System.Drawing.Size(229, 24)
        Me.lN10.TabIndex = 18
        Me.lN10.Tag = "10"
        Me.lN10.Text = "同盟軍　総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ヤン・ウェンリー大将"
        '
        'lN13
        '
        Me.lN13.BackColor = System.Drawing.Color.Transparent
        Me.lN13.Location = New System.Drawing.Point(94, 194)
        Me.lN13.Name = "lN13"
        Me.lN13.Size = New System.Drawing.Size(229, 24)
        Me.lN13.TabIndex = 24
        Me.lN13.Tag = "13"
        Me.lN13.Text = "同盟軍　第１艦隊　参謀長" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ムライ中将"
        '
        'iFace10
        '
        Me.iFace10.BackColor = System.Drawing.Color.Transparent
        Me.iFace10.BackgroundImage = CType(resources.GetObject("iFace10.BackgroundImage"), System.Drawing.Image)
        Me.iFace10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iFace10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace10.Location = New System.Drawing.Point(6, 39)
        Me.iFace10.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace10.Name = "iFace10"
        Me.iFace10.Size = New System.Drawing.Size(75, 95)
        Me.iFace10.TabIndex = 13
        Me.iFace10.TabStop = False
        Me.iFace10.Tag = "10"
        '
        'iFace11
        '
        Me.iFace11.BackColor = System.Drawing.Color.Transparent
        Me.iFace11.BackgroundImage = CType(resources.GetObject("iFace11.BackgroundImage"), System.Drawing.Image)
        Me.iFace11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace11.Location = New System.Drawing.Point(6, 164)
        Me.iFace11.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace11.Name = "iFace11"
        Me.iFace11.Size = New System.Drawing.Size(40, 50)
        Me.iFace11.TabIndex = 14
        Me.iFace11.TabStop = False
        Me.iFace11.Tag = "11"
        '
        'lN12
        '
        Me.lN12.BackColor = System.Drawing.Color.Transparent
        Me.lN12.Location = New System.Drawing.Point(49, 167)
        Me.lN12.Name = "lN12"
        Me.lN12.Size = New System.Drawing.Size(229, 24)
        Me.lN12.TabIndex = 22
        Me.lN12.Tag = "12"
        Me.lN12.Text = "同盟軍　第１艦隊　第２副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ダスティ・アッテンボロー中将"
        '
        'iFace12
        '
        Me.iFace12.BackColor = System.Drawing.Color.Transparent
        Me.iFace12.BackgroundImage = CType(resources.GetObject("iFace12.BackgroundImage"), System.Drawing.Image)
        Me.iFace12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace12.Location = New System.Drawing.Point(51, 191)
        Me.iFace12.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace12.Name = "iFace12"
        Me.iFace12.Size = New System.Drawing.Size(40, 50)
        Me.iFace12.TabIndex = 15
        Me.iFace12.TabStop = False
        Me.iFace12.Tag = "12"
        '
        'iFace13
        '
        Me.iFace13.BackColor = System.Drawing.Color.Transparent
        Me.iFace13.BackgroundImage = CType(resources.GetObject("iFace13.BackgroundImage"), System.Drawing.Image)
        Me.iFace13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace13.Location = New System.Drawing.Point(96, 218)
        Me.iFace13.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace13.Name = "iFace13"
        Me.iFace13.Size = New System.Drawing.Size(40, 50)
        Me.iFace13.TabIndex = 16
        Me.iFace13.TabStop = False
        Me.iFace13.Tag = "13"
        '
        'lN11
        '
        Me.lN11.BackColor = System.Drawing.Color.Transparent
        Me.lN11.Location = New System.Drawing.Point(6, 140)
        Me.lN11.Name = "lN11"
        Me.lN11.Size = New System.Drawing.Size(229, 24)
        Me.lN11.TabIndex = 20
        Me.lN11.Tag = "11"
        Me.lN11.Text = "同盟軍　第１艦隊　第１副司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エドウィン・フィッシャー中将" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'bu04
        '
        Me.bu04.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu04.ForeColor = System.Drawing.Color.Black
        Me.bu04.Location = New System.Drawing.Point(212, 404)
        Me.bu04.Margin = New System.Windows.Forms.Padding(0)
        Me.bu04.Name = "bu04"
        Me.bu04.Size = New System.Drawing.Size(48, 21)
        Me.bu04.TabIndex = 78
        Me.bu04.TabStop = False
        Me.bu04.Tag = "04"
        Me.bu04.Text = "Ⅴ"
        Me.bu04.UseVisualStyleBackColor = False
        '
        'bu03
        '
        Me.bu03.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu03.ForeColor = System.Drawing.Color.Black
        Me.bu03.Location = New System.Drawing.Point(164, 404)
        Me.bu03.Margin = New System.Windows.Forms.Padding(0)
        Me.bu03.Name = "bu03"
        Me.bu03.Size = New System.Drawing.Size(48, 21)
        Me.bu03.TabIndex = 77
        Me.bu03.TabStop = False
        Me.bu03.Tag = "03"
        Me.bu03.Text = "Ⅳ"
        Me.bu03.UseVisualStyleBackColor = False
        '
        'bu02
        '
        Me.bu02.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu02.ForeColor = System.Drawing.Color.Black
        Me.bu02.Location = New System.Drawing.Point(116, 404)
        Me.bu02.Margin = New System.Windows.Forms.Padding(0)
        Me.bu02.Name = "bu02"
        Me.bu02.Size = New System.Drawing.Size(48, 21)
        Me.bu02.TabIndex = 76
        Me.bu02.TabStop = False
        Me.bu02.Tag = "02"
        Me.bu02.Text = "Ⅲ"
        Me.bu02.UseVisualStyleBackColor = False
        '
        'bu01
        '
        Me.bu01.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu01.ForeColor = System.Drawing.Color.Black
        Me.bu01.Location = New System.Drawing.Point(68, 404)
        Me.bu01.Margin = New System.Windows.Forms.Padding(0)
        Me.bu01.Name = "bu01"
        Me.bu01.Size = New System.Drawing.Size(48, 21)
        Me.bu01.TabIndex = 75
        Me.bu01.TabStop = False
        Me.bu01.Tag = "01"
        Me.bu01.Text = "Ⅱ"
        Me.bu01.UseVisualStyleBackColor = False
        '
        'bu00
        '
        Me.bu00.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu00.ForeColor = System.Drawing.Color.Black
        Me.bu00.Location = New System.Drawing.Point(19, 404)
        Me.bu00.Margin = New System.Windows.Forms.Padding(0)
        Me.bu00.Name = "bu00"
        Me.bu00.Size = New System.Drawing.Size(49, 21)
        Me.bu00.TabIndex = 74
        Me.bu00.TabStop = False
        Me.bu00.Tag = "00"
        Me.bu00.Text = "Ⅰ"
        Me.bu00.UseVisualStyleBackColor = False
        '
        'bu14
        '
        Me.bu14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu14.ForeColor = System.Drawing.Color.Black
        Me.bu14.Location = New System.Drawing.Point(212, 425)
        Me.bu14.Margin = New System.Windows.Forms.Padding(0)
        Me.bu14.Name = "bu14"
        Me.bu14.Size = New System.Drawing.Size(48, 21)
        Me.bu14.TabIndex = 73
        Me.bu14.TabStop = False
        Me.bu14.Tag = "14"
        Me.bu14.Text = "Ⅴ"
        Me.bu14.UseVisualStyleBackColor = False
        '
        'bu13
        '
        Me.bu13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu13.ForeColor = System.Drawing.Color.Black
        Me.bu13.Location = New System.Drawing.Point(164, 425)
        Me.bu13.Margin = New System.Windows.Forms.Padding(0)
        Me.bu13.Name = "bu13"
        Me.bu13.Size = New System.Drawing.Size(48, 21)
        Me.bu13.TabIndex = 72
        Me.bu13.TabStop = False
        Me.bu13.Tag = "13"
        Me.bu13.Text = "Ⅳ"
        Me.bu13.UseVisualStyleBackColor = False
        '
        'bu12
        '
        Me.bu12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu12.ForeColor = System.Drawing.Color.Black
        Me.bu12.Location = New System.Drawing.Point(116, 425)
        Me.bu12.Margin = New System.Windows.Forms.Padding(0)
        Me.bu12.Name = "bu12"
        Me.bu12.Size = New System.Drawing.Size(48, 21)
        Me.bu12.TabIndex = 71
        Me.bu12.TabStop = False
        Me.bu12.Tag = "12"
        Me.bu12.Text = "Ⅲ"
        Me.bu12.UseVisualStyleBackColor = False
        '
        'bu11
        '
        Me.bu11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu11.ForeColor = System.Drawing.Color.Black
        Me.bu11.Location = New System.Drawing.Point(68, 425)
        Me.bu11.Margin = New System.Windows.Forms.Padding(0)
        Me.bu11.Name = "bu11"
        Me.bu11.Size = New System.Drawing.Size(48, 21)
        Me.bu11.TabIndex = 70
        Me.bu11.TabStop = False
        Me.bu11.Tag = "11"
        Me.bu11.Text = "Ⅱ"
        Me.bu11.UseVisualStyleBackColor = False
        '
        'bu10
        '
        Me.bu10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu10.ForeColor = System.Drawing.Color.Black
        Me.bu10.Location = New System.Drawing.Point(19, 425)
        Me.bu10.Margin = New System.Windows.Forms.Padding(0)
        Me.bu10.Name = "bu10"
        Me.bu10.Size = New System.Drawing.Size(49, 21)
        Me.bu10.TabIndex = 69
        Me.bu10.TabStop = False
        Me.bu10.Tag = "10"
        Me.bu10.Text = "Ⅰ"
        Me.bu10.UseVisualStyleBackColor = False
        '
        'jikken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(710, 488)
        Me.Controls.Add(Me.bu04)
        Me.Controls.Add(Me.bu03)
        Me.Controls.Add(Me.bu02)
        Me.Controls.Add(Me.bu01)
        Me.Controls.Add(Me.bu00)
        Me.Controls.Add(Me.bu14)
        Me.Controls.Add(Me.bu13)
        Me.Controls.Add(Me.bu12)
        Me.Controls.Add(Me.bu11)
        Me.Controls.Add(Me.bu10)
        Me.Controls.Add(Me.GB1)
        Me.Controls.Add(Me.GB0)
        Me.Controls.Add(Me.lN00)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picTesD)
        Me.Name = "jikken"
        Me.Text = "jikken"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTesD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB0.ResumeLayout(False)
        CType(Me.iFace05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB1.ResumeLayout(False)
        CType(Me.iFace15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picTesD As System.Windows.Forms.PictureBox
    Friend WithEvents lN00 As System.Windows.Forms.Label
    Friend WithEvents GB0 As System.Windows.Forms.GroupBox
    Friend WithEvents lN05 As System.Windows.Forms.Label
    Friend WithEvents lN04 As System.Windows.Forms.Label
    Friend WithEvents iFace05 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace04 As System.Windows.Forms.PictureBox
    Friend WithEvents lN03 As System.Windows.Forms.Label
    Friend WithEvents lN02 As System.Windows.Forms.Label
    Friend WithEvents lN01 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents iFace00 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace01 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace02 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace03 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents lN15 As System.Windows.Forms.Label
    Friend WithEvents lN14 As System.Windows.Forms.Label
    Friend WithEvents iFace15 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace14 As System.Windows.Forms.PictureBox
    Friend WithEvents lN10 As System.Windows.Forms.Label
    Friend WithEvents lN13 As System.Windows.Forms.Label
    Friend WithEvents iFace10 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace11 As System.Windows.Forms.PictureBox
    Friend WithEvents lN12 As System.Windows.Forms.Label
    Friend WithEvents iFace12 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace13 As System.Windows.Forms.PictureBox
    Friend WithEvents lN11 As System.Windows.Forms.Label
    Friend WithEvents bu04 As System.Windows.Forms.Button
    Friend WithEvents bu03 As System.Windows.Forms.Button
    Friend WithEvents bu02 As System.Windows.Forms.Button
    Friend WithEvents bu01 As System.Windows.Forms.Button
    Friend WithEvents bu00 As System.Windows.Forms.Button
    Friend WithEvents bu14 As System.Windows.Forms.Button
    Friend WithEvents bu13 As System.Windows.Forms.Button
    Friend WithEvents bu12 As System.Windows.Forms.Button
    Friend WithEvents bu11 As System.Windows.Forms.Button
    Friend WithEvents bu10 As System.Windows.Forms.Button
End Class
