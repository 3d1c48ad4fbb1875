<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jikken_Boid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jikken_Boid))
        Me.timBoid = New System.Windows.Forms.Timer(Me.components)
        Me.panCom = New System.Windows.Forms.Panel()
        Me.buReset = New System.Windows.Forms.Button()
        Me.lTime = New System.Windows.Forms.Label()
        Me.iTimeBar = New System.Windows.Forms.PictureBox()
        Me.iBack = New System.Windows.Forms.PictureBox()
        Me.lInfo = New System.Windows.Forms.Label()
        Me.panCom.SuspendLayout()
        CType(Me.iTimeBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timBoid
        '
        '
        'panCom
        '
        Me.panCom.BackColor = System.Drawing.Color.Transparent
        Me.panCom.BackgroundImage = CType(resources.GetObject("panCom.BackgroundImage"), System.Drawing.Image)
        Me.panCom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panCom.Controls.Add(Me.buReset)
        Me.panCom.Controls.Add(Me.lTime)
        Me.panCom.Controls.Add(Me.iTimeBar)
        Me.panCom.Location = New System.Drawing.Point(0, 413)
        Me.panCom.Name = "panCom"
        Me.panCom.Size = New System.Drawing.Size(194, 48)
        Me.panCom.TabIndex = 0
        '
        'buReset
        '
        Me.buReset.Location = New System.Drawing.Point(141, 3)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(50, 18)
        Me.buReset.TabIndex = 2
        Me.buReset.TabStop = False
        Me.buReset.Text = "Reset"
        Me.buReset.UseVisualStyleBackColor = True
        '
        'lTime
        '
        Me.lTime.AutoSize = True
        Me.lTime.ForeColor = System.Drawing.Color.White
        Me.lTime.Location = New System.Drawing.Point(6, 6)
        Me.lTime.Name = "lTime"
        Me.lTime.Size = New System.Drawing.Size(23, 12)
        Me.lTime.TabIndex = 1
        Me.lTime.Text = "100"
        '
        'iTimeBar
        '
        Me.iTimeBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iTimeBar.Location = New System.Drawing.Point(35, 3)
        Me.iTimeBar.Name = "iTimeBar"
        Me.iTimeBar.Size = New System.Drawing.Size(100, 15)
        Me.iTimeBar.TabIndex = 0
        Me.iTimeBar.TabStop = False
        '
        'iBack
        '
        Me.iBack.BackColor = System.Drawing.Color.Transparent
        Me.iBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iBack.Location = New System.Drawing.Point(0, 0)
        Me.iBack.Name = "iBack"
        Me.iBack.Size = New System.Drawing.Size(684, 461)
        Me.iBack.TabIndex = 1
        Me.iBack.TabStop = False
        '
        'lInfo
        '
        Me.lInfo.AutoSize = True
        Me.lInfo.ForeColor = System.Drawing.Color.White
        Me.lInfo.Location = New System.Drawing.Point(-2, 0)
        Me.lInfo.Name = "lInfo"
        Me.lInfo.Size = New System.Drawing.Size(38, 12)
        Me.lInfo.TabIndex = 2
        Me.lInfo.Text = "Label1"
        '
        'jikken_Boid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.lInfo)
        Me.Controls.Add(Me.panCom)
        Me.Controls.Add(Me.iBack)
        Me.Name = "jikken_Boid"
        Me.Text = "jikken_Boid"
        Me.panCom.ResumeLayout(False)
        Me.panCom.PerformLayout()
        CType(Me.iTimeBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents timBoid As System.Windows.Forms.Timer
    Friend WithEvents panCom As System.Windows.Forms.Panel
    Friend WithEvents iTimeBar As System.Windows.Forms.PictureBox
    Friend WithEvents lTime As System.Windows.Forms.Label
    Friend WithEvents iBack As System.Windows.Forms.PictureBox
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents lInfo As System.Windows.Forms.Label
End Class
