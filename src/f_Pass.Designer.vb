<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_Pass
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
        Me.bOk = New System.Windows.Forms.Button()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.bSe = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'bOk
        '
        Me.bOk.Location = New System.Drawing.Point(335, 40)
        Me.bOk.Name = "bOk"
        Me.bOk.Size = New System.Drawing.Size(86, 19)
        Me.bOk.TabIndex = 0
        Me.bOk.TabStop = False
        Me.bOk.Text = "OK"
        Me.bOk.UseVisualStyleBackColor = True
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(12, 40)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.Size = New System.Drawing.Size(317, 19)
        Me.txtPass.TabIndex = 2
        '
        'bSe
        '
        Me.bSe.Location = New System.Drawing.Point(12, 137)
        Me.bSe.Name = "bSe"
        Me.bSe.Size = New System.Drawing.Size(86, 19)
        Me.bSe.TabIndex = 3
        Me.bSe.TabStop = False
        Me.bSe.Text = "効果音"
        Me.bSe.UseVisualStyleBackColor = True
        Me.bSe.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(147, 137)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 19)
        Me.Button1.TabIndex = 4
        Me.Button1.TabStop = False
        Me.Button1.Text = "音楽再生"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(239, 137)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(86, 19)
        Me.Button2.TabIndex = 5
        Me.Button2.TabStop = False
        Me.Button2.Text = "音楽終了"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(341, 137)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 19)
        Me.Button3.TabIndex = 6
        Me.Button3.TabStop = False
        Me.Button3.Text = "効果音"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'f_Pass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 103)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.bSe)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.bOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_Pass"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライセンスキー入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bOk As System.Windows.Forms.Button
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents bSe As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
