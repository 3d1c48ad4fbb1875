<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_12Assign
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
        Me.elN = New System.Windows.Forms.Label()
        Me.iPic = New System.Windows.Forms.PictureBox()
        Me.paSide = New System.Windows.Forms.Panel()
        Me.rbSide0 = New System.Windows.Forms.RadioButton()
        Me.rbSide1 = New System.Windows.Forms.RadioButton()
        Me.paRbDat = New System.Windows.Forms.Panel()
        Me.rbDat00 = New System.Windows.Forms.RadioButton()
        Me.paFNo = New System.Windows.Forms.Panel()
        Me.rbFNo4 = New System.Windows.Forms.RadioButton()
        Me.rbFNo3 = New System.Windows.Forms.RadioButton()
        Me.rbFNo2 = New System.Windows.Forms.RadioButton()
        Me.rbFNo1 = New System.Windows.Forms.RadioButton()
        Me.rbFNo0 = New System.Windows.Forms.RadioButton()
        Me.buClose = New System.Windows.Forms.Button()
        Me.paSelect = New System.Windows.Forms.Panel()
        Me.buLoad = New System.Windows.Forms.Button()
        Me.buSave = New System.Windows.Forms.Button()
        Me.buAbi5 = New System.Windows.Forms.Button()
        Me.buAbi4 = New System.Windows.Forms.Button()
        Me.buAbi3 = New System.Windows.Forms.Button()
        Me.buAbi2 = New System.Windows.Forms.Button()
        Me.buAbi1 = New System.Windows.Forms.Button()
        Me.buAbi0 = New System.Windows.Forms.Button()
        Me.iAbi = New System.Windows.Forms.PictureBox()
        Me.lpName = New System.Windows.Forms.Label()
        Me.lHelp = New System.Windows.Forms.Label()
        CType(Me.iPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paSide.SuspendLayout()
        Me.paRbDat.SuspendLayout()
        Me.paFNo.SuspendLayout()
        Me.paSelect.SuspendLayout()
        CType(Me.iAbi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'elN
        '
        Me.elN.ForeColor = System.Drawing.Color.White
        Me.elN.Location = New System.Drawing.Point(13, 45)
        Me.elN.Name = "elN"
        Me.elN.Size = New System.Drawing.Size(200, 24)
        Me.elN.TabIndex = 35
        Me.elN.Tag = ""
        Me.elN.Text = "帝国軍　総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "フォン・ローエングラム上級大将"
        '
        'iPic
        '
        Me.iPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iPic.Location = New System.Drawing.Point(9, 43)
        Me.iPic.Margin = New System.Windows.Forms.Padding(0)
        Me.iPic.Name = "iPic"
        Me.iPic.Size = New System.Drawing.Size(145, 123)
        Me.iPic.TabIndex = 36
        Me.iPic.TabStop = False
        Me.iPic.Tag = ""
        '
        'paSide
        '
        Me.paSide.Controls.Add(Me.rbSide0)
        Me.paSide.Controls.Add(Me.rbSide1)
        Me.paSide.Location = New System.Drawing.Point(9, 12)
        Me.paSide.Name = "paSide"
        Me.paSide.Size = New System.Drawing.Size(102, 28)
        Me.paSide.TabIndex = 60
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
        'paRbDat
        '
        Me.paRbDat.Controls.Add(Me.rbDat00)
        Me.paRbDat.Location = New System.Drawing.Point(174, 47)
        Me.paRbDat.Name = "paRbDat"
        Me.paRbDat.Size = New System.Drawing.Size(202, 121)
        Me.paRbDat.TabIndex = 62
        '
        'rbDat00
        '
        Me.rbDat00.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDat00.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbDat00.Location = New System.Drawing.Point(3, 4)
        Me.rbDat00.Name = "rbDat00"
        Me.rbDat00.Size = New System.Drawing.Size(39, 21)
        Me.rbDat00.TabIndex = 60
        Me.rbDat00.Text = "No1"
        Me.rbDat00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbDat00.UseVisualStyleBackColor = False
        '
        'paFNo
        '
        Me.paFNo.Controls.Add(Me.rbFNo4)
        Me.paFNo.Controls.Add(Me.rbFNo3)
        Me.paFNo.Controls.Add(Me.rbFNo2)
        Me.paFNo.Controls.Add(Me.rbFNo1)
        Me.paFNo.Controls.Add(Me.rbFNo0)
        Me.paFNo.Location = New System.Drawing.Point(117, 12)
        Me.paFNo.Name = "paFNo"
        Me.paFNo.Size = New System.Drawing.Size(126, 29)
        Me.paFNo.TabIndex = 66
        '
        'rbFNo4
        '
        Me.rbFNo4.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFNo4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbFNo4.Location = New System.Drawing.Point(95, 4)
        Me.rbFNo4.Name = "rbFNo4"
        Me.rbFNo4.Size = New System.Drawing.Size(21, 21)
        Me.rbFNo4.TabIndex = 64
        Me.rbFNo4.Text = "Ⅴ"
        Me.rbFNo4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFNo4.UseVisualStyleBackColor = False
        '
        'rbFNo3
        '
        Me.rbFNo3.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFNo3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbFNo3.Location = New System.Drawing.Point(72, 4)
        Me.rbFNo3.Name = "rbFNo3"
        Me.rbFNo3.Size = New System.Drawing.Size(21, 21)
        Me.rbFNo3.TabIndex = 63
        Me.rbFNo3.Text = "Ⅳ"
        Me.rbFNo3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFNo3.UseVisualStyleBackColor = False
        '
        'rbFNo2
        '
        Me.rbFNo2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFNo2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbFNo2.Location = New System.Drawing.Point(49, 4)
        Me.rbFNo2.Name = "rbFNo2"
        Me.rbFNo2.Size = New System.Drawing.Size(21, 21)
        Me.rbFNo2.TabIndex = 62
        Me.rbFNo2.Text = "Ⅲ"
        Me.rbFNo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFNo2.UseVisualStyleBackColor = False
        '
        'rbFNo1
        '
        Me.rbFNo1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFNo1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbFNo1.Location = New System.Drawing.Point(26, 4)
        Me.rbFNo1.Name = "rbFNo1"
        Me.rbFNo1.Size = New System.Drawing.Size(21, 21)
        Me.rbFNo1.TabIndex = 61
        Me.rbFNo1.Text = "Ⅱ"
        Me.rbFNo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFNo1.UseVisualStyleBackColor = False
        '
        'rbFNo0
        '
        Me.rbFNo0.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFNo0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rbFNo0.Location = New System.Drawing.Point(3, 4)
        Me.rbFNo0.Name = "rbFNo0"
        Me.rbFNo0.Size = New System.Drawing.Size(21, 21)
        Me.rbFNo0.TabIndex = 60
        Me.rbFNo0.Text = "Ⅰ"
        Me.rbFNo0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFNo0.UseVisualStyleBackColor = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Transparent
        Me.buClose.ForeColor = System.Drawing.Color.DarkGray
        Me.buClose.Location = New System.Drawing.Point(312, 7)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(64, 30)
        Me.buClose.TabIndex = 69
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'paSelect
        '
        Me.paSelect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.paSelect.Controls.Add(Me.buLoad)
        Me.paSelect.Controls.Add(Me.buSave)
        Me.paSelect.Location = New System.Drawing.Point(292, 150)
        Me.paSelect.Name = "paSelect"
        Me.paSelect.Size = New System.Drawing.Size(92, 26)
        Me.paSelect.TabIndex = 155
        Me.paSelect.Visible = False
        '
        'buLoad
        '
        Me.buLoad.BackColor = System.Drawing.Color.MistyRose
        Me.buLoad.ForeColor = System.Drawing.Color.Black
        Me.buLoad.Location = New System.Drawing.Point(47, 3)
        Me.buLoad.Margin = New System.Windows.Forms.Padding(0)
        Me.buLoad.Name = "buLoad"
        Me.buLoad.Size = New System.Drawing.Size(42, 21)
        Me.buLoad.TabIndex = 61
        Me.buLoad.TabStop = False
        Me.buLoad.Tag = "0"
        Me.buLoad.Text = "読込"
        Me.buLoad.UseVisualStyleBackColor = False
        '
        'buSave
        '
        Me.buSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSave.ForeColor = System.Drawing.Color.Black
        Me.buSave.Location = New System.Drawing.Point(3, 3)
        Me.buSave.Margin = New System.Windows.Forms.Padding(0)
        Me.buSave.Name = "buSave"
        Me.buSave.Size = New System.Drawing.Size(42, 21)
        Me.buSave.TabIndex = 60
        Me.buSave.TabStop = False
        Me.buSave.Tag = "0"
        Me.buSave.Text = "登録"
        Me.buSave.UseVisualStyleBackColor = False
        '
        'buAbi5
        '
        Me.buAbi5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi5.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi5.ForeColor = System.Drawing.Color.Black
        Me.buAbi5.Location = New System.Drawing.Point(130, 203)
        Me.buAbi5.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi5.Name = "buAbi5"
        Me.buAbi5.Size = New System.Drawing.Size(24, 30)
        Me.buAbi5.TabIndex = 161
        Me.buAbi5.TabStop = False
        Me.buAbi5.Tag = "False"
        Me.buAbi5.Text = "防御"
        Me.buAbi5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi5.UseVisualStyleBackColor = False
        '
        'buAbi4
        '
        Me.buAbi4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi4.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi4.ForeColor = System.Drawing.Color.Black
        Me.buAbi4.Location = New System.Drawing.Point(106, 203)
        Me.buAbi4.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi4.Name = "buAbi4"
        Me.buAbi4.Size = New System.Drawing.Size(24, 30)
        Me.buAbi4.TabIndex = 160
        Me.buAbi4.TabStop = False
        Me.buAbi4.Tag = "False"
        Me.buAbi4.Text = "攻撃"
        Me.buAbi4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi4.UseVisualStyleBackColor = False
        '
        'buAbi3
        '
        Me.buAbi3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi3.ForeColor = System.Drawing.Color.Black
        Me.buAbi3.Location = New System.Drawing.Point(82, 203)
        Me.buAbi3.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi3.Name = "buAbi3"
        Me.buAbi3.Size = New System.Drawing.Size(24, 30)
        Me.buAbi3.TabIndex = 159
        Me.buAbi3.TabStop = False
        Me.buAbi3.Tag = "False"
        Me.buAbi3.Text = "機動"
        Me.buAbi3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi3.UseVisualStyleBackColor = False
        '
        'buAbi2
        '
        Me.buAbi2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi2.ForeColor = System.Drawing.Color.Black
        Me.buAbi2.Location = New System.Drawing.Point(58, 203)
        Me.buAbi2.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi2.Name = "buAbi2"
        Me.buAbi2.Size = New System.Drawing.Size(24, 30)
        Me.buAbi2.TabIndex = 158
        Me.buAbi2.TabStop = False
        Me.buAbi2.Tag = "False"
        Me.buAbi2.Text = "情報"
        Me.buAbi2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi2.UseVisualStyleBackColor = False
        '
        'buAbi1
        '
        Me.buAbi1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi1.ForeColor = System.Drawing.Color.Black
        Me.buAbi1.Location = New System.Drawing.Point(34, 203)
        Me.buAbi1.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi1.Name = "buAbi1"
        Me.buAbi1.Size = New System.Drawing.Size(24, 30)
        Me.buAbi1.TabIndex = 157
        Me.buAbi1.TabStop = False
        Me.buAbi1.Tag = "False"
        Me.buAbi1.Text = "運営"
        Me.buAbi1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi1.UseVisualStyleBackColor = False
        '
        'buAbi0
        '
        Me.buAbi0.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAbi0.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAbi0.ForeColor = System.Drawing.Color.Black
        Me.buAbi0.Location = New System.Drawing.Point(10, 203)
        Me.buAbi0.Margin = New System.Windows.Forms.Padding(1)
        Me.buAbi0.Name = "buAbi0"
        Me.buAbi0.Size = New System.Drawing.Size(24, 30)
        Me.buAbi0.TabIndex = 156
        Me.buAbi0.TabStop = False
        Me.buAbi0.Tag = "False"
        Me.buAbi0.Text = "統率"
        Me.buAbi0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buAbi0.UseVisualStyleBackColor = False
        '
        'iAbi
        '
        Me.iAbi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iAbi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iAbi.Location = New System.Drawing.Point(9, 171)
        Me.iAbi.Margin = New System.Windows.Forms.Padding(0)
        Me.iAbi.Name = "iAbi"
        Me.iAbi.Size = New System.Drawing.Size(290, 30)
        Me.iAbi.TabIndex = 162
        Me.iAbi.TabStop = False
        Me.iAbi.Tag = ""
        '
        'lpName
        '
        Me.lpName.AutoSize = True
        Me.lpName.BackColor = System.Drawing.Color.SeaShell
        Me.lpName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lpName.ForeColor = System.Drawing.Color.Black
        Me.lpName.Location = New System.Drawing.Point(337, 215)
        Me.lpName.Name = "lpName"
        Me.lpName.Padding = New System.Windows.Forms.Padding(3)
        Me.lpName.Size = New System.Drawing.Size(130, 18)
        Me.lpName.TabIndex = 168
        Me.lpName.Text = "No0 ジュピター：ドラゴニア"
        Me.lpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lHelp
        '
        Me.lHelp.BackColor = System.Drawing.Color.LemonChiffon
        Me.lHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lHelp.ForeColor = System.Drawing.Color.Black
        Me.lHelp.Location = New System.Drawing.Point(339, 200)
        Me.lHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.lHelp.Name = "lHelp"
        Me.lHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.lHelp.Size = New System.Drawing.Size(1069, 15)
        Me.lHelp.TabIndex = 169
        Me.lHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lHelp.Visible = False
        '
        'f_12Assign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(381, 241)
        Me.Controls.Add(Me.lHelp)
        Me.Controls.Add(Me.lpName)
        Me.Controls.Add(Me.paSelect)
        Me.Controls.Add(Me.iAbi)
        Me.Controls.Add(Me.buAbi5)
        Me.Controls.Add(Me.buAbi4)
        Me.Controls.Add(Me.buAbi3)
        Me.Controls.Add(Me.buAbi2)
        Me.Controls.Add(Me.buAbi1)
        Me.Controls.Add(Me.buAbi0)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.paFNo)
        Me.Controls.Add(Me.paRbDat)
        Me.Controls.Add(Me.paSide)
        Me.Controls.Add(Me.elN)
        Me.Controls.Add(Me.iPic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_12Assign"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提督配備"
        CType(Me.iPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paSide.ResumeLayout(False)
        Me.paRbDat.ResumeLayout(False)
        Me.paFNo.ResumeLayout(False)
        Me.paSelect.ResumeLayout(False)
        CType(Me.iAbi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents elN As System.Windows.Forms.Label
    Friend WithEvents iPic As System.Windows.Forms.PictureBox
    Friend WithEvents paSide As System.Windows.Forms.Panel
    Friend WithEvents rbSide0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSide1 As System.Windows.Forms.RadioButton
    Friend WithEvents paRbDat As System.Windows.Forms.Panel
    Friend WithEvents rbDat00 As System.Windows.Forms.RadioButton
    Friend WithEvents paFNo As System.Windows.Forms.Panel
    Friend WithEvents rbFNo4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFNo3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFNo2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFNo1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFNo0 As System.Windows.Forms.RadioButton
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents paSelect As System.Windows.Forms.Panel
    Friend WithEvents buLoad As System.Windows.Forms.Button
    Friend WithEvents buSave As System.Windows.Forms.Button
    Friend WithEvents buAbi5 As System.Windows.Forms.Button
    Friend WithEvents buAbi4 As System.Windows.Forms.Button
    Friend WithEvents buAbi3 As System.Windows.Forms.Button
    Friend WithEvents buAbi2 As System.Windows.Forms.Button
    Friend WithEvents buAbi1 As System.Windows.Forms.Button
    Friend WithEvents buAbi0 As System.Windows.Forms.Button
    Friend WithEvents iAbi As System.Windows.Forms.PictureBox
    Friend WithEvents lpName As System.Windows.Forms.Label
    Friend WithEvents lHelp As System.Windows.Forms.Label
End Class
