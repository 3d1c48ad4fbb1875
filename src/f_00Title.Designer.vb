<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_00Title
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_00Title))
        Me.bu0 = New System.Windows.Forms.Button()
        Me.lStoryD = New System.Windows.Forms.Label()
        Me.bu4 = New System.Windows.Forms.Button()
        Me.iRLine = New System.Windows.Forms.PictureBox()
        Me.iR3 = New System.Windows.Forms.PictureBox()
        Me.iR1 = New System.Windows.Forms.PictureBox()
        Me.iR2 = New System.Windows.Forms.PictureBox()
        Me.iBack = New System.Windows.Forms.PictureBox()
        Me.buReset2 = New System.Windows.Forms.Button()
        Me.buReset = New System.Windows.Forms.Button()
        Me.iRD2 = New System.Windows.Forms.PictureBox()
        Me.iR0 = New System.Windows.Forms.PictureBox()
        Me.bu1 = New System.Windows.Forms.Button()
        Me.lWeb = New System.Windows.Forms.Label()
        Me.bu2 = New System.Windows.Forms.Button()
        Me.lMode = New System.Windows.Forms.Label()
        Me.l3DTest = New System.Windows.Forms.Label()
        Me.bu3DReset = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lLicenseKey = New System.Windows.Forms.Label()
        Me.iSampleLogo = New System.Windows.Forms.PictureBox()
        CType(Me.iRLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iR3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iR2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iRD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iR0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iSampleLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bu0
        '
        Me.bu0.BackColor = System.Drawing.Color.Transparent
        Me.bu0.ForeColor = System.Drawing.Color.Black
        Me.bu0.Location = New System.Drawing.Point(752, 419)
        Me.bu0.Name = "bu0"
        Me.bu0.Size = New System.Drawing.Size(120, 21)
        Me.bu0.TabIndex = 0
        Me.bu0.TabStop = False
        Me.bu0.Text = "はじめから"
        Me.bu0.UseVisualStyleBackColor = False
        Me.bu0.Visible = False
        '
        'lStoryD
        '
        Me.lStoryD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lStoryD.AutoSize = True
        Me.lStoryD.ForeColor = System.Drawing.Color.White
        Me.lStoryD.Location = New System.Drawing.Point(723, 29)
        Me.lStoryD.Name = "lStoryD"
        Me.lStoryD.Size = New System.Drawing.Size(43, 12)
        Me.lStoryD.TabIndex = 3
        Me.lStoryD.Text = "lStoryD"
        Me.lStoryD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lStoryD.Visible = False
        '
        'bu4
        '
        Me.bu4.BackColor = System.Drawing.Color.Transparent
        Me.bu4.ForeColor = System.Drawing.Color.Black
        Me.bu4.Location = New System.Drawing.Point(752, 454)
        Me.bu4.Name = "bu4"
        Me.bu4.Size = New System.Drawing.Size(120, 21)
        Me.bu4.TabIndex = 4
        Me.bu4.TabStop = False
        Me.bu4.Text = "Ende"
        Me.bu4.UseVisualStyleBackColor = False
        Me.bu4.Visible = False
        '
        'iRLine
        '
        Me.iRLine.BackColor = System.Drawing.Color.Transparent
        Me.iRLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iRLine.Image = CType(resources.GetObject("iRLine.Image"), System.Drawing.Image)
        Me.iRLine.Location = New System.Drawing.Point(863, 234)
        Me.iRLine.Name = "iRLine"
        Me.iRLine.Size = New System.Drawing.Size(792, 75)
        Me.iRLine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.iRLine.TabIndex = 10
        Me.iRLine.TabStop = False
        Me.iRLine.Visible = False
        '
        'iR3
        '
        Me.iR3.BackColor = System.Drawing.Color.Transparent
        Me.iR3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iR3.Image = CType(resources.GetObject("iR3.Image"), System.Drawing.Image)
        Me.iR3.Location = New System.Drawing.Point(929, 63)
        Me.iR3.Name = "iR3"
        Me.iR3.Size = New System.Drawing.Size(191, 165)
        Me.iR3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iR3.TabIndex = 14
        Me.iR3.TabStop = False
        Me.iR3.Visible = False
        '
        'iR1
        '
        Me.iR1.BackColor = System.Drawing.Color.Transparent
        Me.iR1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iR1.Image = CType(resources.GetObject("iR1.Image"), System.Drawing.Image)
        Me.iR1.Location = New System.Drawing.Point(898, 71)
        Me.iR1.Name = "iR1"
        Me.iR1.Size = New System.Drawing.Size(121, 189)
        Me.iR1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iR1.TabIndex = 12
        Me.iR1.TabStop = False
        Me.iR1.Visible = False
        '
        'iR2
        '
        Me.iR2.BackColor = System.Drawing.Color.Transparent
        Me.iR2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iR2.Image = CType(resources.GetObject("iR2.Image"), System.Drawing.Image)
        Me.iR2.Location = New System.Drawing.Point(898, 63)
        Me.iR2.Name = "iR2"
        Me.iR2.Size = New System.Drawing.Size(198, 195)
        Me.iR2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iR2.TabIndex = 11
        Me.iR2.TabStop = False
        Me.iR2.Visible = False
        '
        'iBack
        '
        Me.iBack.BackColor = System.Drawing.Color.Transparent
        Me.iBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iBack.Location = New System.Drawing.Point(0, 0)
        Me.iBack.Name = "iBack"
        Me.iBack.Size = New System.Drawing.Size(603, 475)
        Me.iBack.TabIndex = 18
        Me.iBack.TabStop = False
        '
        'buReset2
        '
        Me.buReset2.BackColor = System.Drawing.Color.Transparent
        Me.buReset2.ForeColor = System.Drawing.Color.White
        Me.buReset2.Location = New System.Drawing.Point(205, 499)
        Me.buReset2.Name = "buReset2"
        Me.buReset2.Size = New System.Drawing.Size(120, 23)
        Me.buReset2.TabIndex = 22
        Me.buReset2.TabStop = False
        Me.buReset2.Text = "再起動"
        Me.buReset2.UseVisualStyleBackColor = False
        Me.buReset2.Visible = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.White
        Me.buReset.Location = New System.Drawing.Point(71, 499)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(120, 23)
        Me.buReset.TabIndex = 21
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'iRD2
        '
        Me.iRD2.BackColor = System.Drawing.Color.Transparent
        Me.iRD2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iRD2.Image = CType(resources.GetObject("iRD2.Image"), System.Drawing.Image)
        Me.iRD2.Location = New System.Drawing.Point(943, 299)
        Me.iRD2.Name = "iRD2"
        Me.iRD2.Size = New System.Drawing.Size(198, 195)
        Me.iRD2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iRD2.TabIndex = 2
        Me.iRD2.TabStop = False
        Me.iRD2.Visible = False
        '
        'iR0
        '
        Me.iR0.BackColor = System.Drawing.Color.Transparent
        Me.iR0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.iR0.Image = CType(resources.GetObject("iR0.Image"), System.Drawing.Image)
        Me.iR0.Location = New System.Drawing.Point(736, 63)
        Me.iR0.Name = "iR0"
        Me.iR0.Size = New System.Drawing.Size(156, 187)
        Me.iR0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.iR0.TabIndex = 38
        Me.iR0.TabStop = False
        Me.iR0.Visible = False
        '
        'bu1
        '
        Me.bu1.BackColor = System.Drawing.Color.Transparent
        Me.bu1.ForeColor = System.Drawing.Color.Black
        Me.bu1.Location = New System.Drawing.Point(624, 377)
        Me.bu1.Name = "bu1"
        Me.bu1.Size = New System.Drawing.Size(120, 21)
        Me.bu1.TabIndex = 39
        Me.bu1.TabStop = False
        Me.bu1.Text = "つづきから"
        Me.bu1.UseVisualStyleBackColor = False
        Me.bu1.Visible = False
        '
        'lWeb
        '
        Me.lWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lWeb.AutoSize = True
        Me.lWeb.BackColor = System.Drawing.Color.Transparent
        Me.lWeb.ForeColor = System.Drawing.Color.Gold
        Me.lWeb.Location = New System.Drawing.Point(12, 580)
        Me.lWeb.Name = "lWeb"
        Me.lWeb.Size = New System.Drawing.Size(145, 12)
        Me.lWeb.TabIndex = 40
        Me.lWeb.Text = "＞Go To 竜星戦記Web Site"
        Me.lWeb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lWeb.Visible = False
        '
        'bu2
        '
        Me.bu2.BackColor = System.Drawing.Color.Transparent
        Me.bu2.ForeColor = System.Drawing.Color.Black
        Me.bu2.Location = New System.Drawing.Point(585, 516)
        Me.bu2.Name = "bu2"
        Me.bu2.Size = New System.Drawing.Size(120, 21)
        Me.bu2.TabIndex = 41
        Me.bu2.TabStop = False
        Me.bu2.Text = "新規提督登録"
        Me.bu2.UseVisualStyleBackColor = False
        Me.bu2.Visible = False
        '
        'lMode
        '
        Me.lMode.AutoSize = True
        Me.lMode.ForeColor = System.Drawing.Color.White
        Me.lMode.Location = New System.Drawing.Point(-2, 0)
        Me.lMode.Name = "lMode"
        Me.lMode.Size = New System.Drawing.Size(57, 12)
        Me.lMode.TabIndex = 42
        Me.lMode.Text = "モード表示"
        Me.lMode.Visible = False
        '
        'l3DTest
        '
        Me.l3DTest.AutoSize = True
        Me.l3DTest.ForeColor = System.Drawing.Color.White
        Me.l3DTest.Location = New System.Drawing.Point(12, 12)
        Me.l3DTest.Name = "l3DTest"
        Me.l3DTest.Size = New System.Drawing.Size(57, 12)
        Me.l3DTest.TabIndex = 43
        Me.l3DTest.Text = "モード表示"
        Me.l3DTest.Visible = False
        '
        'bu3DReset
        '
        Me.bu3DReset.BackColor = System.Drawing.Color.Transparent
        Me.bu3DReset.ForeColor = System.Drawing.Color.Gray
        Me.bu3DReset.Location = New System.Drawing.Point(12, 452)
        Me.bu3DReset.Name = "bu3DReset"
        Me.bu3DReset.Size = New System.Drawing.Size(60, 21)
        Me.bu3DReset.TabIndex = 44
        Me.bu3DReset.TabStop = False
        Me.bu3DReset.Text = "リセット"
        Me.bu3DReset.UseVisualStyleBackColor = False
        Me.bu3DReset.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 500
        '
        'lLicenseKey
        '
        Me.lLicenseKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lLicenseKey.AutoSize = True
        Me.lLicenseKey.BackColor = System.Drawing.Color.Transparent
        Me.lLicenseKey.ForeColor = System.Drawing.Color.Gold
        Me.lLicenseKey.Location = New System.Drawing.Point(890, 580)
        Me.lLicenseKey.Name = "lLicenseKey"
        Me.lLicenseKey.Size = New System.Drawing.Size(106, 12)
        Me.lLicenseKey.TabIndex = 45
        Me.lLicenseKey.Text = "＞ライセンスキー入力"
        Me.lLicenseKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lLicenseKey.Visible = False
        '
        'iSampleLogo
        '
        Me.iSampleLogo.BackColor = System.Drawing.Color.Transparent
        Me.iSampleLogo.BackgroundImage = CType(resources.GetObject("iSampleLogo.BackgroundImage"), System.Drawing.Image)
        Me.iSampleLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iSampleLogo.Location = New System.Drawing.Point(776, 256)
        Me.iSampleLogo.Name = "iSampleLogo"
        Me.iSampleLogo.Size = New System.Drawing.Size(171, 90)
        Me.iSampleLogo.TabIndex = 46
        Me.iSampleLogo.TabStop = False
        Me.iSampleLogo.Visible = False
        '
        'f_00Title
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1008, 601)
        Me.Controls.Add(Me.iSampleLogo)
        Me.Controls.Add(Me.lLicenseKey)
        Me.Controls.Add(Me.bu3DReset)
        Me.Controls.Add(Me.l3DTest)
        Me.Controls.Add(Me.lMode)
        Me.Controls.Add(Me.bu2)
        Me.Controls.Add(Me.lWeb)
        Me.Controls.Add(Me.bu1)
        Me.Controls.Add(Me.iR0)
        Me.Controls.Add(Me.bu0)
        Me.Controls.Add(Me.bu4)
        Me.Controls.Add(Me.buReset2)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.iBack)
        Me.Controls.Add(Me.iRD2)
        Me.Controls.Add(Me.iR3)
        Me.Controls.Add(Me.iR2)
        Me.Controls.Add(Me.iR1)
        Me.Controls.Add(Me.lStoryD)
        Me.Controls.Add(Me.iRLine)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_00Title"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "竜星戦記"
        CType(Me.iRLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iR3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iRD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iR0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iSampleLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bu0 As System.Windows.Forms.Button
    Friend WithEvents lStoryD As System.Windows.Forms.Label
    Friend WithEvents bu4 As System.Windows.Forms.Button
    Friend WithEvents iRLine As System.Windows.Forms.PictureBox
    Friend WithEvents iR3 As System.Windows.Forms.PictureBox
    Friend WithEvents iR1 As System.Windows.Forms.PictureBox
    Friend WithEvents iR2 As System.Windows.Forms.PictureBox
    Friend WithEvents iBack As System.Windows.Forms.PictureBox
    Friend WithEvents buReset2 As System.Windows.Forms.Button
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents iRD2 As System.Windows.Forms.PictureBox
    Friend WithEvents iR0 As System.Windows.Forms.PictureBox
    Friend WithEvents bu1 As System.Windows.Forms.Button
    Friend WithEvents lWeb As System.Windows.Forms.Label
    Friend WithEvents bu2 As System.Windows.Forms.Button
    Friend WithEvents lMode As System.Windows.Forms.Label
    Friend WithEvents l3DTest As System.Windows.Forms.Label
    Friend WithEvents bu3DReset As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lLicenseKey As System.Windows.Forms.Label
    Friend WithEvents iSampleLogo As System.Windows.Forms.PictureBox
End Class
