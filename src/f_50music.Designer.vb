<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_50music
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
        Me.lmuNowName = New System.Windows.Forms.Label()
        Me.buD = New System.Windows.Forms.Button()
        Me.buClose = New System.Windows.Forms.Button()
        Me.lSelMu = New System.Windows.Forms.Label()
        Me.lstMu = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lmuNowName
        '
        Me.lmuNowName.BackColor = System.Drawing.Color.Transparent
        Me.lmuNowName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lmuNowName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lmuNowName.ForeColor = System.Drawing.Color.White
        Me.lmuNowName.Location = New System.Drawing.Point(19, 31)
        Me.lmuNowName.Name = "lmuNowName"
        Me.lmuNowName.Size = New System.Drawing.Size(451, 21)
        Me.lmuNowName.TabIndex = 0
        Me.lmuNowName.Text = "ベートーヴェン　悲愴"
        Me.lmuNowName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buD
        '
        Me.buD.BackColor = System.Drawing.Color.Black
        Me.buD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buD.ForeColor = System.Drawing.Color.White
        Me.buD.Location = New System.Drawing.Point(19, 56)
        Me.buD.Name = "buD"
        Me.buD.Size = New System.Drawing.Size(453, 20)
        Me.buD.TabIndex = 1
        Me.buD.Text = "楽曲名ボタン"
        Me.buD.UseVisualStyleBackColor = False
        Me.buD.Visible = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buClose.ForeColor = System.Drawing.Color.Black
        Me.buClose.Location = New System.Drawing.Point(405, 6)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(66, 24)
        Me.buClose.TabIndex = 212
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'lSelMu
        '
        Me.lSelMu.BackColor = System.Drawing.Color.Transparent
        Me.lSelMu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lSelMu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lSelMu.ForeColor = System.Drawing.Color.White
        Me.lSelMu.Location = New System.Drawing.Point(19, 9)
        Me.lSelMu.Name = "lSelMu"
        Me.lSelMu.Size = New System.Drawing.Size(66, 21)
        Me.lSelMu.TabIndex = 213
        Me.lSelMu.Text = "選曲中"
        Me.lSelMu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstMu
        '
        Me.lstMu.BackColor = System.Drawing.Color.Black
        Me.lstMu.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstMu.ForeColor = System.Drawing.Color.White
        Me.lstMu.FormattingEnabled = True
        Me.lstMu.ItemHeight = 16
        Me.lstMu.Location = New System.Drawing.Point(19, 56)
        Me.lstMu.Name = "lstMu"
        Me.lstMu.Size = New System.Drawing.Size(452, 196)
        Me.lstMu.TabIndex = 214
        '
        'f_50music
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.Controls.Add(Me.lstMu)
        Me.Controls.Add(Me.lSelMu)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.buD)
        Me.Controls.Add(Me.lmuNowName)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_50music"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BGM選曲"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lmuNowName As System.Windows.Forms.Label
    Friend WithEvents buD As System.Windows.Forms.Button
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents lSelMu As System.Windows.Forms.Label
    Friend WithEvents lstMu As System.Windows.Forms.ListBox
End Class
