<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_13Placement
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
        Me.buClose = New System.Windows.Forms.Button()
        Me.paRbDat = New System.Windows.Forms.Panel()
        Me.rbDat05 = New System.Windows.Forms.RadioButton()
        Me.rbDat08 = New System.Windows.Forms.RadioButton()
        Me.rbDat04 = New System.Windows.Forms.RadioButton()
        Me.rbDat03 = New System.Windows.Forms.RadioButton()
        Me.rbDat02 = New System.Windows.Forms.RadioButton()
        Me.rbDat01 = New System.Windows.Forms.RadioButton()
        Me.rbDat00 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbStage = New System.Windows.Forms.ComboBox()
        Me.paSide = New System.Windows.Forms.Panel()
        Me.rbSide0 = New System.Windows.Forms.RadioButton()
        Me.rbSide1 = New System.Windows.Forms.RadioButton()
        Me.rbDat06 = New System.Windows.Forms.RadioButton()
        Me.rbDat07 = New System.Windows.Forms.RadioButton()
        Me.paRbDat.SuspendLayout()
        Me.paSide.SuspendLayout()
        Me.SuspendLayout()
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Transparent
        Me.buClose.ForeColor = System.Drawing.Color.DarkGray
        Me.buClose.Location = New System.Drawing.Point(350, 7)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(64, 30)
        Me.buClose.TabIndex = 73
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'paRbDat
        '
        Me.paRbDat.Controls.Add(Me.rbDat07)
        Me.paRbDat.Controls.Add(Me.rbDat06)
        Me.paRbDat.Controls.Add(Me.rbDat05)
        Me.paRbDat.Controls.Add(Me.rbDat08)
        Me.paRbDat.Controls.Add(Me.rbDat04)
        Me.paRbDat.Controls.Add(Me.rbDat03)
        Me.paRbDat.Controls.Add(Me.rbDat02)
        Me.paRbDat.Controls.Add(Me.rbDat01)
        Me.paRbDat.Controls.Add(Me.rbDat00)
        Me.paRbDat.Location = New System.Drawing.Point(1, 39)
        Me.paRbDat.Name = "paRbDat"
        Me.paRbDat.Size = New System.Drawing.Size(417, 29)
        Me.paRbDat.TabIndex = 72
        '
        'rbDat05
        '
        Me.rbDat05.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat05.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat05.Location = New System.Drawing.Point(226, 4)
        Me.rbDat05.Name = "rbDat05"
        Me.rbDat05.Size = New System.Drawing.Size(45, 21)
        Me.rbDat05.TabIndex = 66
        Me.rbDat05.Text = "No5"
        Me.rbDat05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat05.UseVisualStyleBackColor = False
        '
        'rbDat08
        '
        Me.rbDat08.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat08.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat08.Location = New System.Drawing.Point(358, 4)
        Me.rbDat08.Name = "rbDat08"
        Me.rbDat08.Size = New System.Drawing.Size(54, 21)
        Me.rbDat08.TabIndex = 65
        Me.rbDat08.Text = "初期化"
        Me.rbDat08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat08.UseVisualStyleBackColor = False
        '
        'rbDat04
        '
        Me.rbDat04.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat04.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat04.Location = New System.Drawing.Point(182, 4)
        Me.rbDat04.Name = "rbDat04"
        Me.rbDat04.Size = New System.Drawing.Size(45, 21)
        Me.rbDat04.TabIndex = 64
        Me.rbDat04.Text = "No4"
        Me.rbDat04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat04.UseVisualStyleBackColor = False
        '
        'rbDat03
        '
        Me.rbDat03.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat03.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat03.Location = New System.Drawing.Point(138, 4)
        Me.rbDat03.Name = "rbDat03"
        Me.rbDat03.Size = New System.Drawing.Size(45, 21)
        Me.rbDat03.TabIndex = 63
        Me.rbDat03.Text = "No3"
        Me.rbDat03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat03.UseVisualStyleBackColor = False
        '
        'rbDat02
        '
        Me.rbDat02.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat02.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat02.Location = New System.Drawing.Point(94, 4)
        Me.rbDat02.Name = "rbDat02"
        Me.rbDat02.Size = New System.Drawing.Size(45, 21)
        Me.rbDat02.TabIndex = 62
        Me.rbDat02.Text = "No2"
        Me.rbDat02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat02.UseVisualStyleBackColor = False
        '
        'rbDat01
        '
        Me.rbDat01.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat01.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat01.Location = New System.Drawing.Point(50, 4)
        Me.rbDat01.Name = "rbDat01"
        Me.rbDat01.Size = New System.Drawing.Size(45, 21)
        Me.rbDat01.TabIndex = 61
        Me.rbDat01.Text = "No1"
        Me.rbDat01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat01.UseVisualStyleBackColor = False
        '
        'rbDat00
        '
        Me.rbDat00.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat00.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat00.Location = New System.Drawing.Point(6, 4)
        Me.rbDat00.Name = "rbDat00"
        Me.rbDat00.Size = New System.Drawing.Size(45, 21)
        Me.rbDat00.TabIndex = 60
        Me.rbDat00.Text = "Now"
        Me.rbDat00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat00.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(109, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "戦場"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbStage
        '
        Me.cmbStage.FormattingEnabled = True
        Me.cmbStage.Location = New System.Drawing.Point(158, 13)
        Me.cmbStage.MaxDropDownItems = 20
        Me.cmbStage.Name = "cmbStage"
        Me.cmbStage.Size = New System.Drawing.Size(184, 20)
        Me.cmbStage.TabIndex = 74
        Me.cmbStage.TabStop = False
        '
        'paSide
        '
        Me.paSide.Controls.Add(Me.rbSide0)
        Me.paSide.Controls.Add(Me.rbSide1)
        Me.paSide.Location = New System.Drawing.Point(1, 7)
        Me.paSide.Name = "paSide"
        Me.paSide.Size = New System.Drawing.Size(102, 28)
        Me.paSide.TabIndex = 76
        '
        'rbSide0
        '
        Me.rbSide0.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSide0.BackColor = System.Drawing.Color.Pink
        Me.rbSide0.Location = New System.Drawing.Point(3, 4)
        Me.rbSide0.Name = "rbSide0"
        Me.rbSide0.Size = New System.Drawing.Size(45, 21)
        Me.rbSide0.TabIndex = 60
        Me.rbSide0.Text = "帝国"
        Me.rbSide0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbSide0.UseVisualStyleBackColor = False
        '
        'rbSide1
        '
        Me.rbSide1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSide1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.rbSide1.Location = New System.Drawing.Point(54, 4)
        Me.rbSide1.Name = "rbSide1"
        Me.rbSide1.Size = New System.Drawing.Size(45, 21)
        Me.rbSide1.TabIndex = 61
        Me.rbSide1.Text = "同盟"
        Me.rbSide1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbSide1.UseVisualStyleBackColor = False
        '
        'rbDat06
        '
        Me.rbDat06.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat06.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat06.Location = New System.Drawing.Point(270, 4)
        Me.rbDat06.Name = "rbDat06"
        Me.rbDat06.Size = New System.Drawing.Size(45, 21)
        Me.rbDat06.TabIndex = 67
        Me.rbDat06.Text = "No6"
        Me.rbDat06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat06.UseVisualStyleBackColor = False
        '
        'rbDat07
        '
        Me.rbDat07.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat07.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat07.Location = New System.Drawing.Point(314, 4)
        Me.rbDat07.Name = "rbDat07"
        Me.rbDat07.Size = New System.Drawing.Size(45, 21)
        Me.rbDat07.TabIndex = 68
        Me.rbDat07.Text = "No7"
        Me.rbDat07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat07.UseVisualStyleBackColor = False
        '
        'f_13Placement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(422, 76)
        Me.Controls.Add(Me.paSide)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbStage)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.paRbDat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_13Placement"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "艦隊配置読込"
        Me.paRbDat.ResumeLayout(False)
        Me.paSide.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents paRbDat As System.Windows.Forms.Panel
    Friend WithEvents rbDat00 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat08 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat04 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat03 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat02 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat01 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbStage As System.Windows.Forms.ComboBox
    Friend WithEvents paSide As System.Windows.Forms.Panel
    Friend WithEvents rbSide0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSide1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat05 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat07 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDat06 As System.Windows.Forms.RadioButton
End Class
