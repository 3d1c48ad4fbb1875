<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_14dispatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_14dispatch))
        Me.FlNo0 = New System.Windows.Forms.Button()
        Me.FlNo2 = New System.Windows.Forms.Button()
        Me.FlNo4 = New System.Windows.Forms.Button()
        Me.FlNo1 = New System.Windows.Forms.Button()
        Me.FlNo3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dpan = New System.Windows.Forms.Panel()
        Me.iBuFj = New System.Windows.Forms.PictureBox()
        Me.iBuPic5 = New System.Windows.Forms.PictureBox()
        Me.iBuPic4 = New System.Windows.Forms.PictureBox()
        Me.iBuPic3 = New System.Windows.Forms.PictureBox()
        Me.iBuPic2 = New System.Windows.Forms.PictureBox()
        Me.iBuPic1 = New System.Windows.Forms.PictureBox()
        Me.iBuPic0 = New System.Windows.Forms.PictureBox()
        Me.lInfo = New System.Windows.Forms.Label()
        Me.iFl17 = New System.Windows.Forms.PictureBox()
        Me.iFl11 = New System.Windows.Forms.PictureBox()
        Me.iFl05 = New System.Windows.Forms.PictureBox()
        Me.iFl12 = New System.Windows.Forms.PictureBox()
        Me.iFl13 = New System.Windows.Forms.PictureBox()
        Me.iFl16 = New System.Windows.Forms.PictureBox()
        Me.iFl15 = New System.Windows.Forms.PictureBox()
        Me.iFl14 = New System.Windows.Forms.PictureBox()
        Me.iFl06 = New System.Windows.Forms.PictureBox()
        Me.iFl07 = New System.Windows.Forms.PictureBox()
        Me.iFl10 = New System.Windows.Forms.PictureBox()
        Me.iFl09 = New System.Windows.Forms.PictureBox()
        Me.iFl08 = New System.Windows.Forms.PictureBox()
        Me.iFl02 = New System.Windows.Forms.PictureBox()
        Me.iFl01 = New System.Windows.Forms.PictureBox()
        Me.iFl04 = New System.Windows.Forms.PictureBox()
        Me.iFl03 = New System.Windows.Forms.PictureBox()
        Me.iFl00 = New System.Windows.Forms.PictureBox()
        Me.iGoFl3 = New System.Windows.Forms.PictureBox()
        Me.iGoFl1 = New System.Windows.Forms.PictureBox()
        Me.iGoFl4 = New System.Windows.Forms.PictureBox()
        Me.iGoFl2 = New System.Windows.Forms.PictureBox()
        Me.iGoFl0 = New System.Windows.Forms.PictureBox()
        Me.iWaku = New System.Windows.Forms.PictureBox()
        Me.buClose = New System.Windows.Forms.Button()
        Me.dBu = New System.Windows.Forms.Button()
        Me.lCe = New System.Windows.Forms.Label()
        Me.Dpan.SuspendLayout()
        CType(Me.iBuFj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBuPic0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFl00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGoFl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGoFl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGoFl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGoFl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGoFl0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iWaku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlNo0
        '
        Me.FlNo0.BackColor = System.Drawing.Color.Pink
        Me.FlNo0.ForeColor = System.Drawing.Color.Black
        Me.FlNo0.Location = New System.Drawing.Point(128, 199)
        Me.FlNo0.Margin = New System.Windows.Forms.Padding(0)
        Me.FlNo0.Name = "FlNo0"
        Me.FlNo0.Size = New System.Drawing.Size(24, 23)
        Me.FlNo0.TabIndex = 60
        Me.FlNo0.TabStop = False
        Me.FlNo0.Tag = "0"
        Me.FlNo0.Text = "Ⅰ"
        Me.FlNo0.UseVisualStyleBackColor = False
        '
        'FlNo2
        '
        Me.FlNo2.BackColor = System.Drawing.Color.Pink
        Me.FlNo2.ForeColor = System.Drawing.Color.Black
        Me.FlNo2.Location = New System.Drawing.Point(158, 280)
        Me.FlNo2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlNo2.Name = "FlNo2"
        Me.FlNo2.Size = New System.Drawing.Size(24, 23)
        Me.FlNo2.TabIndex = 222
        Me.FlNo2.TabStop = False
        Me.FlNo2.Tag = "0"
        Me.FlNo2.Text = "Ⅲ"
        Me.FlNo2.UseVisualStyleBackColor = False
        '
        'FlNo4
        '
        Me.FlNo4.BackColor = System.Drawing.Color.Pink
        Me.FlNo4.ForeColor = System.Drawing.Color.Black
        Me.FlNo4.Location = New System.Drawing.Point(189, 362)
        Me.FlNo4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlNo4.Name = "FlNo4"
        Me.FlNo4.Size = New System.Drawing.Size(24, 23)
        Me.FlNo4.TabIndex = 225
        Me.FlNo4.TabStop = False
        Me.FlNo4.Tag = "0"
        Me.FlNo4.Text = "Ⅴ"
        Me.FlNo4.UseVisualStyleBackColor = False
        '
        'FlNo1
        '
        Me.FlNo1.BackColor = System.Drawing.Color.Pink
        Me.FlNo1.ForeColor = System.Drawing.Color.Black
        Me.FlNo1.Location = New System.Drawing.Point(158, 118)
        Me.FlNo1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlNo1.Name = "FlNo1"
        Me.FlNo1.Size = New System.Drawing.Size(24, 23)
        Me.FlNo1.TabIndex = 228
        Me.FlNo1.TabStop = False
        Me.FlNo1.Tag = "0"
        Me.FlNo1.Text = "Ⅱ"
        Me.FlNo1.UseVisualStyleBackColor = False
        '
        'FlNo3
        '
        Me.FlNo3.BackColor = System.Drawing.Color.Pink
        Me.FlNo3.ForeColor = System.Drawing.Color.Black
        Me.FlNo3.Location = New System.Drawing.Point(189, 38)
        Me.FlNo3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlNo3.Name = "FlNo3"
        Me.FlNo3.Size = New System.Drawing.Size(24, 23)
        Me.FlNo3.TabIndex = 231
        Me.FlNo3.TabStop = False
        Me.FlNo3.Tag = "0"
        Me.FlNo3.Text = "Ⅳ"
        Me.FlNo3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(20, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 248
        Me.Label1.Text = "出撃艦隊"
        '
        'Dpan
        '
        Me.Dpan.Controls.Add(Me.iBuFj)
        Me.Dpan.Controls.Add(Me.iBuPic5)
        Me.Dpan.Controls.Add(Me.iBuPic4)
        Me.Dpan.Controls.Add(Me.iBuPic3)
        Me.Dpan.Controls.Add(Me.iBuPic2)
        Me.Dpan.Controls.Add(Me.iBuPic1)
        Me.Dpan.Controls.Add(Me.iBuPic0)
        Me.Dpan.Location = New System.Drawing.Point(414, 459)
        Me.Dpan.Name = "Dpan"
        Me.Dpan.Size = New System.Drawing.Size(129, 52)
        Me.Dpan.TabIndex = 249
        Me.Dpan.Visible = False
        '
        'iBuFj
        '
        Me.iBuFj.BackgroundImage = CType(resources.GetObject("iBuFj.BackgroundImage"), System.Drawing.Image)
        Me.iBuFj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuFj.InitialImage = Nothing
        Me.iBuFj.Location = New System.Drawing.Point(78, 3)
        Me.iBuFj.Name = "iBuFj"
        Me.iBuFj.Size = New System.Drawing.Size(49, 46)
        Me.iBuFj.TabIndex = 6
        Me.iBuFj.TabStop = False
        '
        'iBuPic5
        '
        Me.iBuPic5.BackgroundImage = CType(resources.GetObject("iBuPic5.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic5.Location = New System.Drawing.Point(63, 33)
        Me.iBuPic5.Name = "iBuPic5"
        Me.iBuPic5.Size = New System.Drawing.Size(14, 16)
        Me.iBuPic5.TabIndex = 5
        Me.iBuPic5.TabStop = False
        '
        'iBuPic4
        '
        Me.iBuPic4.BackgroundImage = CType(resources.GetObject("iBuPic4.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic4.Location = New System.Drawing.Point(61, 17)
        Me.iBuPic4.Name = "iBuPic4"
        Me.iBuPic4.Size = New System.Drawing.Size(14, 16)
        Me.iBuPic4.TabIndex = 4
        Me.iBuPic4.TabStop = False
        '
        'iBuPic3
        '
        Me.iBuPic3.BackgroundImage = CType(resources.GetObject("iBuPic3.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic3.Location = New System.Drawing.Point(47, 33)
        Me.iBuPic3.Name = "iBuPic3"
        Me.iBuPic3.Size = New System.Drawing.Size(14, 16)
        Me.iBuPic3.TabIndex = 3
        Me.iBuPic3.TabStop = False
        '
        'iBuPic2
        '
        Me.iBuPic2.BackgroundImage = CType(resources.GetObject("iBuPic2.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic2.Location = New System.Drawing.Point(44, 17)
        Me.iBuPic2.Name = "iBuPic2"
        Me.iBuPic2.Size = New System.Drawing.Size(14, 16)
        Me.iBuPic2.TabIndex = 2
        Me.iBuPic2.TabStop = False
        '
        'iBuPic1
        '
        Me.iBuPic1.BackgroundImage = CType(resources.GetObject("iBuPic1.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic1.Location = New System.Drawing.Point(42, 3)
        Me.iBuPic1.Name = "iBuPic1"
        Me.iBuPic1.Size = New System.Drawing.Size(14, 16)
        Me.iBuPic1.TabIndex = 1
        Me.iBuPic1.TabStop = False
        '
        'iBuPic0
        '
        Me.iBuPic0.BackgroundImage = CType(resources.GetObject("iBuPic0.BackgroundImage"), System.Drawing.Image)
        Me.iBuPic0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBuPic0.Location = New System.Drawing.Point(3, 3)
        Me.iBuPic0.Name = "iBuPic0"
        Me.iBuPic0.Size = New System.Drawing.Size(37, 46)
        Me.iBuPic0.TabIndex = 0
        Me.iBuPic0.TabStop = False
        '
        'lInfo
        '
        Me.lInfo.AutoSize = True
        Me.lInfo.BackColor = System.Drawing.Color.SeaShell
        Me.lInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lInfo.ForeColor = System.Drawing.Color.Black
        Me.lInfo.Location = New System.Drawing.Point(549, 492)
        Me.lInfo.Name = "lInfo"
        Me.lInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.lInfo.Size = New System.Drawing.Size(142, 19)
        Me.lInfo.TabIndex = 250
        Me.lInfo.Text = "№0 ジュピター：ドラゴニア"
        Me.lInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lInfo.Visible = False
        '
        'iFl17
        '
        Me.iFl17.BackColor = System.Drawing.Color.Transparent
        Me.iFl17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl17.Location = New System.Drawing.Point(539, 322)
        Me.iFl17.Name = "iFl17"
        Me.iFl17.Size = New System.Drawing.Size(128, 55)
        Me.iFl17.TabIndex = 246
        Me.iFl17.TabStop = False
        '
        'iFl11
        '
        Me.iFl11.BackColor = System.Drawing.Color.Transparent
        Me.iFl11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl11.Location = New System.Drawing.Point(404, 322)
        Me.iFl11.Name = "iFl11"
        Me.iFl11.Size = New System.Drawing.Size(128, 55)
        Me.iFl11.TabIndex = 245
        Me.iFl11.TabStop = False
        '
        'iFl05
        '
        Me.iFl05.BackColor = System.Drawing.Color.Transparent
        Me.iFl05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl05.Location = New System.Drawing.Point(268, 322)
        Me.iFl05.Name = "iFl05"
        Me.iFl05.Size = New System.Drawing.Size(128, 55)
        Me.iFl05.TabIndex = 244
        Me.iFl05.TabStop = False
        '
        'iFl12
        '
        Me.iFl12.BackColor = System.Drawing.Color.Transparent
        Me.iFl12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl12.Location = New System.Drawing.Point(539, 13)
        Me.iFl12.Name = "iFl12"
        Me.iFl12.Size = New System.Drawing.Size(128, 55)
        Me.iFl12.TabIndex = 243
        Me.iFl12.TabStop = False
        '
        'iFl13
        '
        Me.iFl13.BackColor = System.Drawing.Color.Transparent
        Me.iFl13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl13.Location = New System.Drawing.Point(539, 75)
        Me.iFl13.Name = "iFl13"
        Me.iFl13.Size = New System.Drawing.Size(128, 55)
        Me.iFl13.TabIndex = 242
        Me.iFl13.TabStop = False
        '
        'iFl16
        '
        Me.iFl16.BackColor = System.Drawing.Color.Transparent
        Me.iFl16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl16.Location = New System.Drawing.Point(539, 260)
        Me.iFl16.Name = "iFl16"
        Me.iFl16.Size = New System.Drawing.Size(128, 55)
        Me.iFl16.TabIndex = 241
        Me.iFl16.TabStop = False
        '
        'iFl15
        '
        Me.iFl15.BackColor = System.Drawing.Color.Transparent
        Me.iFl15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl15.Location = New System.Drawing.Point(539, 198)
        Me.iFl15.Name = "iFl15"
        Me.iFl15.Size = New System.Drawing.Size(128, 55)
        Me.iFl15.TabIndex = 240
        Me.iFl15.TabStop = False
        '
        'iFl14
        '
        Me.iFl14.BackColor = System.Drawing.Color.Transparent
        Me.iFl14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl14.Location = New System.Drawing.Point(539, 137)
        Me.iFl14.Name = "iFl14"
        Me.iFl14.Size = New System.Drawing.Size(128, 55)
        Me.iFl14.TabIndex = 239
        Me.iFl14.TabStop = False
        '
        'iFl06
        '
        Me.iFl06.BackColor = System.Drawing.Color.Transparent
        Me.iFl06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl06.Location = New System.Drawing.Point(404, 13)
        Me.iFl06.Name = "iFl06"
        Me.iFl06.Size = New System.Drawing.Size(128, 55)
        Me.iFl06.TabIndex = 238
        Me.iFl06.TabStop = False
        '
        'iFl07
        '
        Me.iFl07.BackColor = System.Drawing.Color.Transparent
        Me.iFl07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl07.Location = New System.Drawing.Point(404, 75)
        Me.iFl07.Name = "iFl07"
        Me.iFl07.Size = New System.Drawing.Size(128, 55)
        Me.iFl07.TabIndex = 237
        Me.iFl07.TabStop = False
        '
        'iFl10
        '
        Me.iFl10.BackColor = System.Drawing.Color.Transparent
        Me.iFl10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl10.Location = New System.Drawing.Point(404, 260)
        Me.iFl10.Name = "iFl10"
        Me.iFl10.Size = New System.Drawing.Size(128, 55)
        Me.iFl10.TabIndex = 236
        Me.iFl10.TabStop = False
        '
        'iFl09
        '
        Me.iFl09.BackColor = System.Drawing.Color.Transparent
        Me.iFl09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl09.Location = New System.Drawing.Point(404, 198)
        Me.iFl09.Name = "iFl09"
        Me.iFl09.Size = New System.Drawing.Size(128, 55)
        Me.iFl09.TabIndex = 235
        Me.iFl09.TabStop = False
        '
        'iFl08
        '
        Me.iFl08.BackColor = System.Drawing.Color.Transparent
        Me.iFl08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl08.Location = New System.Drawing.Point(404, 137)
        Me.iFl08.Name = "iFl08"
        Me.iFl08.Size = New System.Drawing.Size(128, 55)
        Me.iFl08.TabIndex = 234
        Me.iFl08.TabStop = False
        '
        'iFl02
        '
        Me.iFl02.BackColor = System.Drawing.Color.Transparent
        Me.iFl02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl02.Location = New System.Drawing.Point(268, 137)
        Me.iFl02.Name = "iFl02"
        Me.iFl02.Size = New System.Drawing.Size(128, 55)
        Me.iFl02.TabIndex = 233
        Me.iFl02.TabStop = False
        '
        'iFl01
        '
        Me.iFl01.BackColor = System.Drawing.Color.Transparent
        Me.iFl01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl01.Location = New System.Drawing.Point(268, 75)
        Me.iFl01.Name = "iFl01"
        Me.iFl01.Size = New System.Drawing.Size(128, 55)
        Me.iFl01.TabIndex = 230
        Me.iFl01.TabStop = False
        '
        'iFl04
        '
        Me.iFl04.BackColor = System.Drawing.Color.Transparent
        Me.iFl04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl04.Location = New System.Drawing.Point(268, 260)
        Me.iFl04.Name = "iFl04"
        Me.iFl04.Size = New System.Drawing.Size(128, 55)
        Me.iFl04.TabIndex = 227
        Me.iFl04.TabStop = False
        '
        'iFl03
        '
        Me.iFl03.BackColor = System.Drawing.Color.Transparent
        Me.iFl03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl03.Location = New System.Drawing.Point(268, 198)
        Me.iFl03.Name = "iFl03"
        Me.iFl03.Size = New System.Drawing.Size(128, 55)
        Me.iFl03.TabIndex = 224
        Me.iFl03.TabStop = False
        '
        'iFl00
        '
        Me.iFl00.BackColor = System.Drawing.Color.Transparent
        Me.iFl00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iFl00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFl00.Location = New System.Drawing.Point(268, 13)
        Me.iFl00.Name = "iFl00"
        Me.iFl00.Size = New System.Drawing.Size(128, 55)
        Me.iFl00.TabIndex = 221
        Me.iFl00.TabStop = False
        '
        'iGoFl3
        '
        Me.iGoFl3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iGoFl3.Location = New System.Drawing.Point(88, 35)
        Me.iGoFl3.Name = "iGoFl3"
        Me.iGoFl3.Size = New System.Drawing.Size(128, 55)
        Me.iGoFl3.TabIndex = 232
        Me.iGoFl3.TabStop = False
        '
        'iGoFl1
        '
        Me.iGoFl1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iGoFl1.Location = New System.Drawing.Point(56, 116)
        Me.iGoFl1.Name = "iGoFl1"
        Me.iGoFl1.Size = New System.Drawing.Size(128, 55)
        Me.iGoFl1.TabIndex = 229
        Me.iGoFl1.TabStop = False
        '
        'iGoFl4
        '
        Me.iGoFl4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iGoFl4.Location = New System.Drawing.Point(88, 359)
        Me.iGoFl4.Name = "iGoFl4"
        Me.iGoFl4.Size = New System.Drawing.Size(128, 55)
        Me.iGoFl4.TabIndex = 226
        Me.iGoFl4.TabStop = False
        '
        'iGoFl2
        '
        Me.iGoFl2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iGoFl2.Location = New System.Drawing.Point(56, 278)
        Me.iGoFl2.Name = "iGoFl2"
        Me.iGoFl2.Size = New System.Drawing.Size(128, 55)
        Me.iGoFl2.TabIndex = 223
        Me.iGoFl2.TabStop = False
        '
        'iGoFl0
        '
        Me.iGoFl0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iGoFl0.Location = New System.Drawing.Point(26, 197)
        Me.iGoFl0.Name = "iGoFl0"
        Me.iGoFl0.Size = New System.Drawing.Size(128, 55)
        Me.iGoFl0.TabIndex = 220
        Me.iGoFl0.TabStop = False
        '
        'iWaku
        '
        Me.iWaku.BackColor = System.Drawing.Color.Transparent
        Me.iWaku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iWaku.Location = New System.Drawing.Point(14, 13)
        Me.iWaku.Name = "iWaku"
        Me.iWaku.Size = New System.Drawing.Size(214, 420)
        Me.iWaku.TabIndex = 247
        Me.iWaku.TabStop = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Transparent
        Me.buClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buClose.ForeColor = System.Drawing.Color.DarkGray
        Me.buClose.Location = New System.Drawing.Point(697, 402)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(75, 33)
        Me.buClose.TabIndex = 251
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'dBu
        '
        Me.dBu.BackColor = System.Drawing.Color.Pink
        Me.dBu.ForeColor = System.Drawing.Color.Black
        Me.dBu.Location = New System.Drawing.Point(0, 0)
        Me.dBu.Margin = New System.Windows.Forms.Padding(0)
        Me.dBu.Name = "dBu"
        Me.dBu.Size = New System.Drawing.Size(12, 11)
        Me.dBu.TabIndex = 252
        Me.dBu.TabStop = False
        Me.dBu.Tag = "0"
        Me.dBu.Text = "Ⅳ"
        Me.dBu.UseVisualStyleBackColor = False
        '
        'lCe
        '
        Me.lCe.BackColor = System.Drawing.Color.Red
        Me.lCe.Location = New System.Drawing.Point(505, 220)
        Me.lCe.Name = "lCe"
        Me.lCe.Size = New System.Drawing.Size(5, 4)
        Me.lCe.TabIndex = 255
        Me.lCe.Text = "Label3"
        Me.lCe.Visible = False
        '
        'f_14dispatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 447)
        Me.Controls.Add(Me.lCe)
        Me.Controls.Add(Me.dBu)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.lInfo)
        Me.Controls.Add(Me.Dpan)
        Me.Controls.Add(Me.iFl17)
        Me.Controls.Add(Me.iFl11)
        Me.Controls.Add(Me.iFl05)
        Me.Controls.Add(Me.iFl12)
        Me.Controls.Add(Me.iFl13)
        Me.Controls.Add(Me.iFl16)
        Me.Controls.Add(Me.iFl15)
        Me.Controls.Add(Me.iFl14)
        Me.Controls.Add(Me.iFl06)
        Me.Controls.Add(Me.iFl07)
        Me.Controls.Add(Me.iFl10)
        Me.Controls.Add(Me.iFl09)
        Me.Controls.Add(Me.iFl08)
        Me.Controls.Add(Me.iFl02)
        Me.Controls.Add(Me.iFl01)
        Me.Controls.Add(Me.iFl04)
        Me.Controls.Add(Me.iFl03)
        Me.Controls.Add(Me.iFl00)
        Me.Controls.Add(Me.FlNo3)
        Me.Controls.Add(Me.FlNo1)
        Me.Controls.Add(Me.FlNo4)
        Me.Controls.Add(Me.FlNo2)
        Me.Controls.Add(Me.FlNo0)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.iGoFl3)
        Me.Controls.Add(Me.iGoFl1)
        Me.Controls.Add(Me.iGoFl4)
        Me.Controls.Add(Me.iGoFl2)
        Me.Controls.Add(Me.iGoFl0)
        Me.Controls.Add(Me.iWaku)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_14dispatch"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "出撃艦隊選択"
        Me.Dpan.ResumeLayout(False)
        CType(Me.iBuFj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBuPic0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFl00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGoFl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGoFl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGoFl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGoFl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGoFl0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iWaku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlNo0 As System.Windows.Forms.Button
    Friend WithEvents iGoFl0 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl00 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl03 As System.Windows.Forms.PictureBox
    Friend WithEvents FlNo2 As System.Windows.Forms.Button
    Friend WithEvents iGoFl2 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl04 As System.Windows.Forms.PictureBox
    Friend WithEvents FlNo4 As System.Windows.Forms.Button
    Friend WithEvents iGoFl4 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl01 As System.Windows.Forms.PictureBox
    Friend WithEvents FlNo1 As System.Windows.Forms.Button
    Friend WithEvents iGoFl1 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl02 As System.Windows.Forms.PictureBox
    Friend WithEvents FlNo3 As System.Windows.Forms.Button
    Friend WithEvents iGoFl3 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl06 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl07 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl10 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl09 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl08 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl12 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl13 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl16 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl15 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl14 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl17 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl11 As System.Windows.Forms.PictureBox
    Friend WithEvents iFl05 As System.Windows.Forms.PictureBox
    Friend WithEvents iWaku As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dpan As System.Windows.Forms.Panel
    Friend WithEvents iBuFj As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic5 As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic4 As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic3 As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic2 As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic1 As System.Windows.Forms.PictureBox
    Friend WithEvents iBuPic0 As System.Windows.Forms.PictureBox
    Friend WithEvents lInfo As System.Windows.Forms.Label
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents dBu As System.Windows.Forms.Button
    Friend WithEvents lCe As System.Windows.Forms.Label
End Class
