<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jz_EditPeru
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
        Me.iFace = New System.Windows.Forms.PictureBox()
        Me.CmbT_s = New System.Windows.Forms.ComboBox()
        Me.CmbAtb0 = New System.Windows.Forms.ComboBox()
        Me.lPeru = New System.Windows.Forms.Label()
        Me.lData = New System.Windows.Forms.Label()
        Me.CmbAtb1 = New System.Windows.Forms.ComboBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.buSave = New System.Windows.Forms.Button()
        Me.buCancel = New System.Windows.Forms.Button()
        CType(Me.iFace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iFace
        '
        Me.iFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace.Location = New System.Drawing.Point(12, 31)
        Me.iFace.Name = "iFace"
        Me.iFace.Size = New System.Drawing.Size(75, 95)
        Me.iFace.TabIndex = 0
        Me.iFace.TabStop = False
        '
        'CmbT_s
        '
        Me.CmbT_s.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbT_s.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbT_s.FormattingEnabled = True
        Me.CmbT_s.Location = New System.Drawing.Point(93, 31)
        Me.CmbT_s.MaxDropDownItems = 20
        Me.CmbT_s.Name = "CmbT_s"
        Me.CmbT_s.Size = New System.Drawing.Size(423, 20)
        Me.CmbT_s.TabIndex = 1
        Me.CmbT_s.TabStop = False
        '
        'CmbAtb0
        '
        Me.CmbAtb0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAtb0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbAtb0.FormattingEnabled = True
        Me.CmbAtb0.Location = New System.Drawing.Point(78, 237)
        Me.CmbAtb0.Name = "CmbAtb0"
        Me.CmbAtb0.Size = New System.Drawing.Size(60, 20)
        Me.CmbAtb0.TabIndex = 2
        Me.CmbAtb0.TabStop = False
        '
        'lPeru
        '
        Me.lPeru.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPeru.Location = New System.Drawing.Point(12, 240)
        Me.lPeru.Name = "lPeru"
        Me.lPeru.Size = New System.Drawing.Size(60, 14)
        Me.lPeru.TabIndex = 3
        Me.lPeru.Text = "性格"
        '
        'lData
        '
        Me.lData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lData.Location = New System.Drawing.Point(12, 185)
        Me.lData.Name = "lData"
        Me.lData.Size = New System.Drawing.Size(423, 49)
        Me.lData.TabIndex = 4
        Me.lData.Text = "能力等"
        '
        'CmbAtb1
        '
        Me.CmbAtb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAtb1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbAtb1.FormattingEnabled = True
        Me.CmbAtb1.Location = New System.Drawing.Point(144, 238)
        Me.CmbAtb1.MaxDropDownItems = 20
        Me.CmbAtb1.Name = "CmbAtb1"
        Me.CmbAtb1.Size = New System.Drawing.Size(120, 20)
        Me.CmbAtb1.TabIndex = 5
        Me.CmbAtb1.TabStop = False
        '
        'chk0
        '
        Me.chk0.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk0.BackColor = System.Drawing.Color.Pink
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(93, 3)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(75, 22)
        Me.chk0.TabIndex = 6
        Me.chk0.TabStop = False
        Me.chk0.Tag = "0"
        Me.chk0.Text = "帝国軍"
        Me.chk0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk0.UseVisualStyleBackColor = False
        '
        'chk1
        '
        Me.chk1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk1.Location = New System.Drawing.Point(174, 3)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(75, 22)
        Me.chk1.TabIndex = 7
        Me.chk1.TabStop = False
        Me.chk1.Tag = "1"
        Me.chk1.Text = "同盟軍"
        Me.chk1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk1.UseVisualStyleBackColor = True
        '
        'buSave
        '
        Me.buSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSave.Location = New System.Drawing.Point(93, 267)
        Me.buSave.Name = "buSave"
        Me.buSave.Size = New System.Drawing.Size(81, 81)
        Me.buSave.TabIndex = 8
        Me.buSave.TabStop = False
        Me.buSave.Text = "保存して戻る"
        Me.buSave.UseVisualStyleBackColor = False
        '
        'buCancel
        '
        Me.buCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buCancel.Location = New System.Drawing.Point(6, 267)
        Me.buCancel.Name = "buCancel"
        Me.buCancel.Size = New System.Drawing.Size(81, 81)
        Me.buCancel.TabIndex = 9
        Me.buCancel.TabStop = False
        Me.buCancel.Text = "保存せず戻る"
        Me.buCancel.UseVisualStyleBackColor = False
        '
        'jz_EditPeru
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 360)
        Me.Controls.Add(Me.buCancel)
        Me.Controls.Add(Me.buSave)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.CmbAtb1)
        Me.Controls.Add(Me.lData)
        Me.Controls.Add(Me.lPeru)
        Me.Controls.Add(Me.CmbAtb0)
        Me.Controls.Add(Me.CmbT_s)
        Me.Controls.Add(Me.iFace)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "jz_EditPeru"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提督新規登録"
        CType(Me.iFace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents iFace As System.Windows.Forms.PictureBox
    Friend WithEvents CmbT_s As System.Windows.Forms.ComboBox
    Friend WithEvents CmbAtb0 As System.Windows.Forms.ComboBox
    Friend WithEvents lPeru As System.Windows.Forms.Label
    Friend WithEvents lData As System.Windows.Forms.Label
    Friend WithEvents CmbAtb1 As System.Windows.Forms.ComboBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents buSave As System.Windows.Forms.Button
    Friend WithEvents buCancel As System.Windows.Forms.Button
End Class
