<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_49Kakutoku2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_49Kakutoku2))
        Me.lMsg = New System.Windows.Forms.Label()
        Me.buClose = New System.Windows.Forms.Button()
        Me.iBG = New System.Windows.Forms.PictureBox()
        Me.buReset = New System.Windows.Forms.Button()
        Me.txtMise = New System.Windows.Forms.TextBox()
        Me.txtSe = New System.Windows.Forms.TextBox()
        Me.txtTes = New System.Windows.Forms.TextBox()
        Me.buVis = New System.Windows.Forms.Button()
        Me.lPName = New System.Windows.Forms.Label()
        Me.iSpin = New System.Windows.Forms.PictureBox()
        CType(Me.iBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lMsg
        '
        Me.lMsg.BackColor = System.Drawing.Color.Transparent
        Me.lMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lMsg.ForeColor = System.Drawing.Color.White
        Me.lMsg.Location = New System.Drawing.Point(12, 412)
        Me.lMsg.Name = "lMsg"
        Me.lMsg.Padding = New System.Windows.Forms.Padding(3)
        Me.lMsg.Size = New System.Drawing.Size(610, 90)
        Me.lMsg.TabIndex = 76
        Me.lMsg.Text = "ここにメッセージ表示。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6"
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Transparent
        Me.buClose.ForeColor = System.Drawing.Color.Gray
        Me.buClose.Location = New System.Drawing.Point(542, 389)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(80, 20)
        Me.buClose.TabIndex = 75
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'iBG
        '
        Me.iBG.BackgroundImage = CType(resources.GetObject("iBG.BackgroundImage"), System.Drawing.Image)
        Me.iBG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iBG.Location = New System.Drawing.Point(0, 0)
        Me.iBG.Margin = New System.Windows.Forms.Padding(0)
        Me.iBG.Name = "iBG"
        Me.iBG.Size = New System.Drawing.Size(633, 514)
        Me.iBG.TabIndex = 74
        Me.iBG.TabStop = False
        Me.iBG.Tag = ""
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.Gray
        Me.buReset.Location = New System.Drawing.Point(542, 3)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(85, 20)
        Me.buReset.TabIndex = 161
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'txtMise
        '
        Me.txtMise.Location = New System.Drawing.Point(473, 389)
        Me.txtMise.Name = "txtMise"
        Me.txtMise.Size = New System.Drawing.Size(63, 19)
        Me.txtMise.TabIndex = 162
        Me.txtMise.TabStop = False
        Me.txtMise.Text = "6"
        Me.txtMise.Visible = False
        '
        'txtSe
        '
        Me.txtSe.Location = New System.Drawing.Point(404, 389)
        Me.txtSe.Name = "txtSe"
        Me.txtSe.Size = New System.Drawing.Size(63, 19)
        Me.txtSe.TabIndex = 163
        Me.txtSe.TabStop = False
        Me.txtSe.Text = "6"
        Me.txtSe.Visible = False
        '
        'txtTes
        '
        Me.txtTes.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTes.Location = New System.Drawing.Point(1, 27)
        Me.txtTes.Multiline = True
        Me.txtTes.Name = "txtTes"
        Me.txtTes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTes.Size = New System.Drawing.Size(197, 346)
        Me.txtTes.TabIndex = 166
        Me.txtTes.TabStop = False
        Me.txtTes.Visible = False
        '
        'buVis
        '
        Me.buVis.BackColor = System.Drawing.Color.Transparent
        Me.buVis.ForeColor = System.Drawing.Color.Gray
        Me.buVis.Location = New System.Drawing.Point(1, 3)
        Me.buVis.Name = "buVis"
        Me.buVis.Size = New System.Drawing.Size(21, 18)
        Me.buVis.TabIndex = 167
        Me.buVis.TabStop = False
        Me.buVis.Text = "⊿"
        Me.buVis.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buVis.UseVisualStyleBackColor = False
        Me.buVis.Visible = False
        '
        'lPName
        '
        Me.lPName.AutoSize = True
        Me.lPName.BackColor = System.Drawing.Color.SeaShell
        Me.lPName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lPName.ForeColor = System.Drawing.Color.Black
        Me.lPName.Location = New System.Drawing.Point(560, 27)
        Me.lPName.Name = "lPName"
        Me.lPName.Padding = New System.Windows.Forms.Padding(3)
        Me.lPName.Size = New System.Drawing.Size(67, 19)
        Me.lPName.TabIndex = 178
        Me.lPName.Text = "イコン名称"
        Me.lPName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lPName.Visible = False
        '
        'iSpin
        '
        Me.iSpin.BackgroundImage = CType(resources.GetObject("iSpin.BackgroundImage"), System.Drawing.Image)
        Me.iSpin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iSpin.Location = New System.Drawing.Point(650, 12)
        Me.iSpin.Name = "iSpin"
        Me.iSpin.Size = New System.Drawing.Size(74, 70)
        Me.iSpin.TabIndex = 164
        Me.iSpin.TabStop = False
        '
        'f_49Kakutoku2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(633, 514)
        Me.ControlBox = False
        Me.Controls.Add(Me.lPName)
        Me.Controls.Add(Me.buVis)
        Me.Controls.Add(Me.txtTes)
        Me.Controls.Add(Me.iSpin)
        Me.Controls.Add(Me.txtSe)
        Me.Controls.Add(Me.txtMise)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.lMsg)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.iBG)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_49Kakutoku2"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "獲得"
        CType(Me.iBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iSpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lMsg As System.Windows.Forms.Label
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents iBG As System.Windows.Forms.PictureBox
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents txtMise As System.Windows.Forms.TextBox
    Friend WithEvents txtSe As System.Windows.Forms.TextBox
    Friend WithEvents txtTes As System.Windows.Forms.TextBox
    Friend WithEvents buVis As System.Windows.Forms.Button
    Friend WithEvents lPName As System.Windows.Forms.Label
    Friend WithEvents iSpin As System.Windows.Forms.PictureBox
End Class
