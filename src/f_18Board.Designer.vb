<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_18Board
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
        Me.buSize = New System.Windows.Forms.Button()
        Me.tabBoard = New System.Windows.Forms.TabControl()
        Me.tabB0 = New System.Windows.Forms.TabPage()
        Me.lRank = New System.Windows.Forms.Label()
        Me.tabB1 = New System.Windows.Forms.TabPage()
        Me.bust2_9 = New System.Windows.Forms.Button()
        Me.bust2_8 = New System.Windows.Forms.Button()
        Me.bust2_7 = New System.Windows.Forms.Button()
        Me.bust2_6 = New System.Windows.Forms.Button()
        Me.bust2_5 = New System.Windows.Forms.Button()
        Me.bust2_4 = New System.Windows.Forms.Button()
        Me.bust2_3 = New System.Windows.Forms.Button()
        Me.bust2_2 = New System.Windows.Forms.Button()
        Me.bust2_1 = New System.Windows.Forms.Button()
        Me.bust2_0 = New System.Windows.Forms.Button()
        Me.buClose = New System.Windows.Forms.Button()
        Me.tabBoard.SuspendLayout()
        Me.tabB0.SuspendLayout()
        Me.tabB1.SuspendLayout()
        Me.SuspendLayout()
        '
        'buSize
        '
        Me.buSize.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.buSize.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSize.ForeColor = System.Drawing.Color.Black
        Me.buSize.Location = New System.Drawing.Point(6, 6)
        Me.buSize.Name = "buSize"
        Me.buSize.Size = New System.Drawing.Size(20, 19)
        Me.buSize.TabIndex = 1
        Me.buSize.TabStop = False
        Me.buSize.Text = "⊿"
        Me.buSize.UseVisualStyleBackColor = False
        '
        'tabBoard
        '
        Me.tabBoard.Controls.Add(Me.tabB0)
        Me.tabBoard.Controls.Add(Me.tabB1)
        Me.tabBoard.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabBoard.Location = New System.Drawing.Point(12, 12)
        Me.tabBoard.Name = "tabBoard"
        Me.tabBoard.SelectedIndex = 0
        Me.tabBoard.Size = New System.Drawing.Size(360, 327)
        Me.tabBoard.TabIndex = 2
        Me.tabBoard.TabStop = False
        '
        'tabB0
        '
        Me.tabB0.BackColor = System.Drawing.Color.Black
        Me.tabB0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tabB0.Controls.Add(Me.buSize)
        Me.tabB0.Controls.Add(Me.lRank)
        Me.tabB0.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.tabB0.Location = New System.Drawing.Point(4, 23)
        Me.tabB0.Name = "tabB0"
        Me.tabB0.Padding = New System.Windows.Forms.Padding(3)
        Me.tabB0.Size = New System.Drawing.Size(352, 300)
        Me.tabB0.TabIndex = 0
        Me.tabB0.Text = "　階級表　"
        '
        'lRank
        '
        Me.lRank.BackColor = System.Drawing.Color.Transparent
        Me.lRank.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lRank.ForeColor = System.Drawing.Color.Gainsboro
        Me.lRank.Location = New System.Drawing.Point(3, 3)
        Me.lRank.Margin = New System.Windows.Forms.Padding(3)
        Me.lRank.Name = "lRank"
        Me.lRank.Padding = New System.Windows.Forms.Padding(3)
        Me.lRank.Size = New System.Drawing.Size(346, 294)
        Me.lRank.TabIndex = 4
        Me.lRank.Text = "帝国軍階級表"
        Me.lRank.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabB1
        '
        Me.tabB1.BackColor = System.Drawing.Color.Black
        Me.tabB1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tabB1.Controls.Add(Me.bust2_9)
        Me.tabB1.Controls.Add(Me.bust2_8)
        Me.tabB1.Controls.Add(Me.bust2_7)
        Me.tabB1.Controls.Add(Me.bust2_6)
        Me.tabB1.Controls.Add(Me.bust2_5)
        Me.tabB1.Controls.Add(Me.bust2_4)
        Me.tabB1.Controls.Add(Me.bust2_3)
        Me.tabB1.Controls.Add(Me.bust2_2)
        Me.tabB1.Controls.Add(Me.bust2_1)
        Me.tabB1.Controls.Add(Me.bust2_0)
        Me.tabB1.Location = New System.Drawing.Point(4, 23)
        Me.tabB1.Name = "tabB1"
        Me.tabB1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabB1.Size = New System.Drawing.Size(352, 300)
        Me.tabB1.TabIndex = 1
        Me.tabB1.Text = " 会戦経緯 "
        '
        'bust2_9
        '
        Me.bust2_9.BackColor = System.Drawing.Color.Transparent
        Me.bust2_9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_9.Location = New System.Drawing.Point(6, 266)
        Me.bust2_9.Name = "bust2_9"
        Me.bust2_9.Size = New System.Drawing.Size(340, 22)
        Me.bust2_9.TabIndex = 221
        Me.bust2_9.TabStop = False
        Me.bust2_9.Text = "2星域会戦"
        Me.bust2_9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_9.UseVisualStyleBackColor = False
        '
        'bust2_8
        '
        Me.bust2_8.BackColor = System.Drawing.Color.Transparent
        Me.bust2_8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_8.Location = New System.Drawing.Point(6, 238)
        Me.bust2_8.Name = "bust2_8"
        Me.bust2_8.Size = New System.Drawing.Size(340, 22)
        Me.bust2_8.TabIndex = 220
        Me.bust2_8.TabStop = False
        Me.bust2_8.Text = "アテニア星域会戦"
        Me.bust2_8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_8.UseVisualStyleBackColor = False
        '
        'bust2_7
        '
        Me.bust2_7.BackColor = System.Drawing.Color.Transparent
        Me.bust2_7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_7.Location = New System.Drawing.Point(6, 210)
        Me.bust2_7.Name = "bust2_7"
        Me.bust2_7.Size = New System.Drawing.Size(340, 22)
        Me.bust2_7.TabIndex = 219
        Me.bust2_7.TabStop = False
        Me.bust2_7.Text = "2星域会戦"
        Me.bust2_7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_7.UseVisualStyleBackColor = False
        '
        'bust2_6
        '
        Me.bust2_6.BackColor = System.Drawing.Color.Transparent
        Me.bust2_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_6.Location = New System.Drawing.Point(6, 182)
        Me.bust2_6.Name = "bust2_6"
        Me.bust2_6.Size = New System.Drawing.Size(340, 22)
        Me.bust2_6.TabIndex = 218
        Me.bust2_6.TabStop = False
        Me.bust2_6.Text = "アテニア星域会戦"
        Me.bust2_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_6.UseVisualStyleBackColor = False
        '
        'bust2_5
        '
        Me.bust2_5.BackColor = System.Drawing.Color.Transparent
        Me.bust2_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_5.Location = New System.Drawing.Point(6, 154)
        Me.bust2_5.Name = "bust2_5"
        Me.bust2_5.Size = New System.Drawing.Size(340, 22)
        Me.bust2_5.TabIndex = 217
        Me.bust2_5.TabStop = False
        Me.bust2_5.Text = "2星域会戦"
        Me.bust2_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_5.UseVisualStyleBackColor = False
        '
        'bust2_4
        '
        Me.bust2_4.BackColor = System.Drawing.Color.Transparent
        Me.bust2_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_4.Location = New System.Drawing.Point(6, 126)
        Me.bust2_4.Name = "bust2_4"
        Me.bust2_4.Size = New System.Drawing.Size(340, 22)
        Me.bust2_4.TabIndex = 216
        Me.bust2_4.TabStop = False
        Me.bust2_4.Text = "アテニア星域会戦"
        Me.bust2_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_4.UseVisualStyleBackColor = False
        '
        'bust2_3
        '
        Me.bust2_3.BackColor = System.Drawing.Color.Transparent
        Me.bust2_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_3.Location = New System.Drawing.Point(6, 98)
        Me.bust2_3.Name = "bust2_3"
        Me.bust2_3.Size = New System.Drawing.Size(340, 22)
        Me.bust2_3.TabIndex = 215
        Me.bust2_3.TabStop = False
        Me.bust2_3.Text = "2星域会戦"
        Me.bust2_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_3.UseVisualStyleBackColor = False
        '
        'bust2_2
        '
        Me.bust2_2.BackColor = System.Drawing.Color.Transparent
        Me.bust2_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_2.Location = New System.Drawing.Point(6, 70)
        Me.bust2_2.Name = "bust2_2"
        Me.bust2_2.Size = New System.Drawing.Size(340, 22)
        Me.bust2_2.TabIndex = 214
        Me.bust2_2.TabStop = False
        Me.bust2_2.Text = "アテニア星域会戦"
        Me.bust2_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_2.UseVisualStyleBackColor = False
        '
        'bust2_1
        '
        Me.bust2_1.BackColor = System.Drawing.Color.Transparent
        Me.bust2_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_1.Location = New System.Drawing.Point(6, 42)
        Me.bust2_1.Name = "bust2_1"
        Me.bust2_1.Size = New System.Drawing.Size(340, 22)
        Me.bust2_1.TabIndex = 213
        Me.bust2_1.TabStop = False
        Me.bust2_1.Text = "2星域会戦"
        Me.bust2_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_1.UseVisualStyleBackColor = False
        '
        'bust2_0
        '
        Me.bust2_0.BackColor = System.Drawing.Color.Transparent
        Me.bust2_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bust2_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.bust2_0.Location = New System.Drawing.Point(6, 14)
        Me.bust2_0.Name = "bust2_0"
        Me.bust2_0.Size = New System.Drawing.Size(340, 22)
        Me.bust2_0.TabIndex = 212
        Me.bust2_0.TabStop = False
        Me.bust2_0.Text = "アテニア星域会戦"
        Me.bust2_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bust2_0.UseVisualStyleBackColor = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buClose.ForeColor = System.Drawing.Color.Black
        Me.buClose.Location = New System.Drawing.Point(307, 5)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(66, 24)
        Me.buClose.TabIndex = 213
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'f_18Board
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(384, 351)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.tabBoard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_18Board"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tabBoard.ResumeLayout(False)
        Me.tabB0.ResumeLayout(False)
        Me.tabB1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buSize As System.Windows.Forms.Button
    Friend WithEvents tabBoard As System.Windows.Forms.TabControl
    Friend WithEvents tabB0 As System.Windows.Forms.TabPage
    Friend WithEvents tabB1 As System.Windows.Forms.TabPage
    Friend WithEvents lRank As System.Windows.Forms.Label
    Friend WithEvents bust2_0 As System.Windows.Forms.Button
    Friend WithEvents bust2_1 As System.Windows.Forms.Button
    Friend WithEvents bust2_9 As System.Windows.Forms.Button
    Friend WithEvents bust2_8 As System.Windows.Forms.Button
    Friend WithEvents bust2_7 As System.Windows.Forms.Button
    Friend WithEvents bust2_6 As System.Windows.Forms.Button
    Friend WithEvents bust2_5 As System.Windows.Forms.Button
    Friend WithEvents bust2_4 As System.Windows.Forms.Button
    Friend WithEvents bust2_3 As System.Windows.Forms.Button
    Friend WithEvents bust2_2 As System.Windows.Forms.Button
    Friend WithEvents buClose As System.Windows.Forms.Button
End Class
