<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_01Reset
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
        Me.chkYosan = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAdmiral = New System.Windows.Forms.CheckBox()
        Me.chkSenjou = New System.Windows.Forms.CheckBox()
        Me.chkIcon = New System.Windows.Forms.CheckBox()
        Me.chkAd0 = New System.Windows.Forms.CheckBox()
        Me.chkAd1 = New System.Windows.Forms.CheckBox()
        Me.chkIcon1 = New System.Windows.Forms.CheckBox()
        Me.chkIcon2 = New System.Windows.Forms.CheckBox()
        Me.chkIcon34 = New System.Windows.Forms.CheckBox()
        Me.chkIcon5 = New System.Windows.Forms.CheckBox()
        Me.chkKansyu = New System.Windows.Forms.CheckBox()
        Me.buOk = New System.Windows.Forms.Button()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.chkFleetHensei = New System.Windows.Forms.CheckBox()
        Me.chkKantaiHaichi = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkYosan
        '
        Me.chkYosan.AutoSize = True
        Me.chkYosan.Checked = True
        Me.chkYosan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYosan.Enabled = False
        Me.chkYosan.Location = New System.Drawing.Point(13, 39)
        Me.chkYosan.Name = "chkYosan"
        Me.chkYosan.Size = New System.Drawing.Size(48, 16)
        Me.chkYosan.TabIndex = 0
        Me.chkYosan.TabStop = False
        Me.chkYosan.Text = "予算"
        Me.chkYosan.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "初期化する項目を選択してください。"
        '
        'chkAdmiral
        '
        Me.chkAdmiral.AutoSize = True
        Me.chkAdmiral.Enabled = False
        Me.chkAdmiral.Location = New System.Drawing.Point(13, 61)
        Me.chkAdmiral.Name = "chkAdmiral"
        Me.chkAdmiral.Size = New System.Drawing.Size(72, 16)
        Me.chkAdmiral.TabIndex = 3
        Me.chkAdmiral.TabStop = False
        Me.chkAdmiral.Text = "着任提督"
        Me.chkAdmiral.UseVisualStyleBackColor = True
        '
        'chkSenjou
        '
        Me.chkSenjou.AutoSize = True
        Me.chkSenjou.Checked = True
        Me.chkSenjou.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSenjou.Enabled = False
        Me.chkSenjou.Location = New System.Drawing.Point(121, 39)
        Me.chkSenjou.Name = "chkSenjou"
        Me.chkSenjou.Size = New System.Drawing.Size(48, 16)
        Me.chkSenjou.TabIndex = 4
        Me.chkSenjou.TabStop = False
        Me.chkSenjou.Text = "戦場"
        Me.chkSenjou.UseVisualStyleBackColor = True
        '
        'chkIcon
        '
        Me.chkIcon.AutoSize = True
        Me.chkIcon.Enabled = False
        Me.chkIcon.Location = New System.Drawing.Point(13, 105)
        Me.chkIcon.Name = "chkIcon"
        Me.chkIcon.Size = New System.Drawing.Size(74, 16)
        Me.chkIcon.TabIndex = 5
        Me.chkIcon.TabStop = False
        Me.chkIcon.Text = "所持イコン"
        Me.chkIcon.UseVisualStyleBackColor = True
        '
        'chkAd0
        '
        Me.chkAd0.AutoSize = True
        Me.chkAd0.Enabled = False
        Me.chkAd0.Location = New System.Drawing.Point(37, 83)
        Me.chkAd0.Name = "chkAd0"
        Me.chkAd0.Size = New System.Drawing.Size(48, 16)
        Me.chkAd0.TabIndex = 6
        Me.chkAd0.TabStop = False
        Me.chkAd0.Text = "帝国"
        Me.chkAd0.UseVisualStyleBackColor = True
        '
        'chkAd1
        '
        Me.chkAd1.AutoSize = True
        Me.chkAd1.Enabled = False
        Me.chkAd1.Location = New System.Drawing.Point(91, 83)
        Me.chkAd1.Name = "chkAd1"
        Me.chkAd1.Size = New System.Drawing.Size(48, 16)
        Me.chkAd1.TabIndex = 7
        Me.chkAd1.TabStop = False
        Me.chkAd1.Text = "同盟"
        Me.chkAd1.UseVisualStyleBackColor = True
        '
        'chkIcon1
        '
        Me.chkIcon1.AutoSize = True
        Me.chkIcon1.Enabled = False
        Me.chkIcon1.Location = New System.Drawing.Point(39, 127)
        Me.chkIcon1.Name = "chkIcon1"
        Me.chkIcon1.Size = New System.Drawing.Size(74, 16)
        Me.chkIcon1.TabIndex = 8
        Me.chkIcon1.TabStop = False
        Me.chkIcon1.Text = "能力イコン"
        Me.chkIcon1.UseVisualStyleBackColor = True
        Me.chkIcon1.Visible = False
        '
        'chkIcon2
        '
        Me.chkIcon2.AutoSize = True
        Me.chkIcon2.Enabled = False
        Me.chkIcon2.Location = New System.Drawing.Point(119, 127)
        Me.chkIcon2.Name = "chkIcon2"
        Me.chkIcon2.Size = New System.Drawing.Size(74, 16)
        Me.chkIcon2.TabIndex = 9
        Me.chkIcon2.TabStop = False
        Me.chkIcon2.Text = "補助イコン"
        Me.chkIcon2.UseVisualStyleBackColor = True
        Me.chkIcon2.Visible = False
        '
        'chkIcon34
        '
        Me.chkIcon34.AutoSize = True
        Me.chkIcon34.Enabled = False
        Me.chkIcon34.Location = New System.Drawing.Point(39, 149)
        Me.chkIcon34.Name = "chkIcon34"
        Me.chkIcon34.Size = New System.Drawing.Size(74, 16)
        Me.chkIcon34.TabIndex = 10
        Me.chkIcon34.TabStop = False
        Me.chkIcon34.Text = "旗艦イコン"
        Me.chkIcon34.UseVisualStyleBackColor = True
        Me.chkIcon34.Visible = False
        '
        'chkIcon5
        '
        Me.chkIcon5.AutoSize = True
        Me.chkIcon5.Enabled = False
        Me.chkIcon5.Location = New System.Drawing.Point(119, 149)
        Me.chkIcon5.Name = "chkIcon5"
        Me.chkIcon5.Size = New System.Drawing.Size(74, 16)
        Me.chkIcon5.TabIndex = 11
        Me.chkIcon5.TabStop = False
        Me.chkIcon5.Text = "消費イコン"
        Me.chkIcon5.UseVisualStyleBackColor = True
        Me.chkIcon5.Visible = False
        '
        'chkKansyu
        '
        Me.chkKansyu.AutoSize = True
        Me.chkKansyu.Checked = True
        Me.chkKansyu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKansyu.Enabled = False
        Me.chkKansyu.Location = New System.Drawing.Point(67, 39)
        Me.chkKansyu.Name = "chkKansyu"
        Me.chkKansyu.Size = New System.Drawing.Size(48, 16)
        Me.chkKansyu.TabIndex = 12
        Me.chkKansyu.TabStop = False
        Me.chkKansyu.Text = "艦種"
        Me.chkKansyu.UseVisualStyleBackColor = True
        '
        'buOk
        '
        Me.buOk.BackColor = System.Drawing.Color.Pink
        Me.buOk.Location = New System.Drawing.Point(206, 115)
        Me.buOk.Name = "buOk"
        Me.buOk.Size = New System.Drawing.Size(50, 50)
        Me.buOk.TabIndex = 74
        Me.buOk.TabStop = False
        Me.buOk.Text = "決定"
        Me.buOk.UseVisualStyleBackColor = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Enabled = False
        Me.CheckBox12.Location = New System.Drawing.Point(192, 20)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox12.TabIndex = 75
        Me.CheckBox12.TabStop = False
        Me.CheckBox12.Text = "勝敗数"
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.Visible = False
        '
        'chkFleetHensei
        '
        Me.chkFleetHensei.AutoSize = True
        Me.chkFleetHensei.Enabled = False
        Me.chkFleetHensei.Location = New System.Drawing.Point(192, 83)
        Me.chkFleetHensei.Name = "chkFleetHensei"
        Me.chkFleetHensei.Size = New System.Drawing.Size(72, 16)
        Me.chkFleetHensei.TabIndex = 76
        Me.chkFleetHensei.TabStop = False
        Me.chkFleetHensei.Text = "艦隊編成"
        Me.chkFleetHensei.UseVisualStyleBackColor = True
        Me.chkFleetHensei.Visible = False
        '
        'chkKantaiHaichi
        '
        Me.chkKantaiHaichi.AutoSize = True
        Me.chkKantaiHaichi.Checked = True
        Me.chkKantaiHaichi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKantaiHaichi.Enabled = False
        Me.chkKantaiHaichi.Location = New System.Drawing.Point(192, 39)
        Me.chkKantaiHaichi.Name = "chkKantaiHaichi"
        Me.chkKantaiHaichi.Size = New System.Drawing.Size(72, 16)
        Me.chkKantaiHaichi.TabIndex = 77
        Me.chkKantaiHaichi.TabStop = False
        Me.chkKantaiHaichi.Text = "艦隊配置"
        Me.chkKantaiHaichi.UseVisualStyleBackColor = True
        Me.chkKantaiHaichi.Visible = False
        '
        'f_01Reset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(267, 173)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkKantaiHaichi)
        Me.Controls.Add(Me.chkFleetHensei)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.buOk)
        Me.Controls.Add(Me.chkKansyu)
        Me.Controls.Add(Me.chkIcon5)
        Me.Controls.Add(Me.chkIcon34)
        Me.Controls.Add(Me.chkIcon2)
        Me.Controls.Add(Me.chkIcon1)
        Me.Controls.Add(Me.chkAd1)
        Me.Controls.Add(Me.chkAd0)
        Me.Controls.Add(Me.chkIcon)
        Me.Controls.Add(Me.chkSenjou)
        Me.Controls.Add(Me.chkAdmiral)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkYosan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_01Reset"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期化"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkYosan As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAdmiral As System.Windows.Forms.CheckBox
    Friend WithEvents chkSenjou As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcon As System.Windows.Forms.CheckBox
    Friend WithEvents chkAd0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAd1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcon1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcon2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcon34 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIcon5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkKansyu As System.Windows.Forms.CheckBox
    Friend WithEvents buOk As System.Windows.Forms.Button
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFleetHensei As System.Windows.Forms.CheckBox
    Friend WithEvents chkKantaiHaichi As System.Windows.Forms.CheckBox
End Class
