<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class l_mapEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(l_mapEdit))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkRSpeed = New System.Windows.Forms.CheckBox()
        Me.chkRAng = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkRGra = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.iLine = New System.Windows.Forms.PictureBox()
        Me.buReset = New System.Windows.Forms.Button()
        Me.chkLine = New System.Windows.Forms.CheckBox()
        Me.iAst = New System.Windows.Forms.PictureBox()
        Me.buLoad = New System.Windows.Forms.Button()
        Me.buSave = New System.Windows.Forms.Button()
        Me.linfo = New System.Windows.Forms.Label()
        Me.ChkAstAng = New System.Windows.Forms.CheckBox()
        Me.chkDispFleet = New System.Windows.Forms.CheckBox()
        Me.chkAdd = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbStage = New System.Windows.Forms.ComboBox()
        Me.iMap = New System.Windows.Forms.PictureBox()
        Me.lAstName = New System.Windows.Forms.Label()
        Me.rbSitu0 = New System.Windows.Forms.RadioButton()
        Me.rbSitu1 = New System.Windows.Forms.RadioButton()
        Me.rbSitu2 = New System.Windows.Forms.RadioButton()
        Me.panSitu = New System.Windows.Forms.Panel()
        Me.iRD = New System.Windows.Forms.PictureBox()
        Me.buAllDel = New System.Windows.Forms.Button()
        Me.buClose = New System.Windows.Forms.Button()
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iAst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSitu.SuspendLayout()
        CType(Me.iRD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "ステージ"
        '
        'chkRSpeed
        '
        Me.chkRSpeed.AutoSize = True
        Me.chkRSpeed.Location = New System.Drawing.Point(185, 97)
        Me.chkRSpeed.Name = "chkRSpeed"
        Me.chkRSpeed.Size = New System.Drawing.Size(48, 16)
        Me.chkRSpeed.TabIndex = 42
        Me.chkRSpeed.TabStop = False
        Me.chkRSpeed.Text = "速度"
        Me.chkRSpeed.UseVisualStyleBackColor = True
        '
        'chkRAng
        '
        Me.chkRAng.AutoSize = True
        Me.chkRAng.Location = New System.Drawing.Point(120, 97)
        Me.chkRAng.Name = "chkRAng"
        Me.chkRAng.Size = New System.Drawing.Size(45, 16)
        Me.chkRAng.TabIndex = 41
        Me.chkRAng.TabStop = False
        Me.chkRAng.Text = "向き"
        Me.chkRAng.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "ランダム"
        '
        'chkRGra
        '
        Me.chkRGra.AutoSize = True
        Me.chkRGra.Location = New System.Drawing.Point(52, 97)
        Me.chkRGra.Name = "chkRGra"
        Me.chkRGra.Size = New System.Drawing.Size(48, 16)
        Me.chkRGra.TabIndex = 39
        Me.chkRGra.TabStop = False
        Me.chkRGra.Text = "画像"
        Me.chkRGra.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "状態"
        '
        'iLine
        '
        Me.iLine.BackColor = System.Drawing.Color.Black
        Me.iLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iLine.Location = New System.Drawing.Point(85, 119)
        Me.iLine.Name = "iLine"
        Me.iLine.Size = New System.Drawing.Size(150, 15)
        Me.iLine.TabIndex = 36
        Me.iLine.TabStop = False
        '
        'buReset
        '
        Me.buReset.Location = New System.Drawing.Point(161, 369)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(75, 23)
        Me.buReset.TabIndex = 35
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = True
        '
        'chkLine
        '
        Me.chkLine.AutoSize = True
        Me.chkLine.Checked = True
        Me.chkLine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLine.Location = New System.Drawing.Point(5, 119)
        Me.chkLine.Name = "chkLine"
        Me.chkLine.Size = New System.Drawing.Size(74, 16)
        Me.chkLine.TabIndex = 34
        Me.chkLine.TabStop = False
        Me.chkLine.Text = "ライン表示"
        Me.chkLine.UseVisualStyleBackColor = True
        '
        'iAst
        '
        Me.iAst.BackColor = System.Drawing.Color.Black
        Me.iAst.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iAst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iAst.Location = New System.Drawing.Point(5, 163)
        Me.iAst.Name = "iAst"
        Me.iAst.Size = New System.Drawing.Size(231, 200)
        Me.iAst.TabIndex = 32
        Me.iAst.TabStop = False
        '
        'buLoad
        '
        Me.buLoad.Location = New System.Drawing.Point(161, 456)
        Me.buLoad.Name = "buLoad"
        Me.buLoad.Size = New System.Drawing.Size(75, 23)
        Me.buLoad.TabIndex = 31
        Me.buLoad.TabStop = False
        Me.buLoad.Text = "ファイル読込"
        Me.buLoad.UseVisualStyleBackColor = True
        '
        'buSave
        '
        Me.buSave.Location = New System.Drawing.Point(12, 456)
        Me.buSave.Name = "buSave"
        Me.buSave.Size = New System.Drawing.Size(75, 23)
        Me.buSave.TabIndex = 30
        Me.buSave.TabStop = False
        Me.buSave.Text = "ファイル保存"
        Me.buSave.UseVisualStyleBackColor = True
        '
        'linfo
        '
        Me.linfo.BackColor = System.Drawing.Color.Black
        Me.linfo.ForeColor = System.Drawing.Color.White
        Me.linfo.Location = New System.Drawing.Point(3, 482)
        Me.linfo.Name = "linfo"
        Me.linfo.Size = New System.Drawing.Size(233, 165)
        Me.linfo.TabIndex = 29
        Me.linfo.Text = "各種情報"
        '
        'ChkAstAng
        '
        Me.ChkAstAng.AutoSize = True
        Me.ChkAstAng.Location = New System.Drawing.Point(143, 78)
        Me.ChkAstAng.Name = "ChkAstAng"
        Me.ChkAstAng.Size = New System.Drawing.Size(93, 16)
        Me.ChkAstAng.TabIndex = 28
        Me.ChkAstAng.TabStop = False
        Me.ChkAstAng.Text = "向き速度表示"
        Me.ChkAstAng.UseVisualStyleBackColor = True
        '
        'chkDispFleet
        '
        Me.chkDispFleet.AutoSize = True
        Me.chkDispFleet.Location = New System.Drawing.Point(143, 30)
        Me.chkDispFleet.Name = "chkDispFleet"
        Me.chkDispFleet.Size = New System.Drawing.Size(72, 16)
        Me.chkDispFleet.TabIndex = 27
        Me.chkDispFleet.TabStop = False
        Me.chkDispFleet.Text = "艦隊表示"
        Me.chkDispFleet.UseVisualStyleBackColor = True
        '
        'chkAdd
        '
        Me.chkAdd.AutoSize = True
        Me.chkAdd.Location = New System.Drawing.Point(52, 78)
        Me.chkAdd.Name = "chkAdd"
        Me.chkAdd.Size = New System.Drawing.Size(72, 16)
        Me.chkAdd.TabIndex = 26
        Me.chkAdd.TabStop = False
        Me.chkAdd.Text = "連続追加"
        Me.chkAdd.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(120, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 12)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "任意の向きと速度表示"
        '
        'cmbStage
        '
        Me.cmbStage.FormattingEnabled = True
        Me.cmbStage.Location = New System.Drawing.Point(52, 4)
        Me.cmbStage.MaxDropDownItems = 20
        Me.cmbStage.Name = "cmbStage"
        Me.cmbStage.Size = New System.Drawing.Size(184, 20)
        Me.cmbStage.TabIndex = 24
        Me.cmbStage.TabStop = False
        '
        'iMap
        '
        Me.iMap.BackColor = System.Drawing.Color.Black
        Me.iMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iMap.Location = New System.Drawing.Point(242, 4)
        Me.iMap.Name = "iMap"
        Me.iMap.Size = New System.Drawing.Size(650, 650)
        Me.iMap.TabIndex = 23
        Me.iMap.TabStop = False
        '
        'lAstName
        '
        Me.lAstName.AutoSize = True
        Me.lAstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAstName.Location = New System.Drawing.Point(3, 148)
        Me.lAstName.Name = "lAstName"
        Me.lAstName.Size = New System.Drawing.Size(65, 12)
        Me.lAstName.TabIndex = 33
        Me.lAstName.Text = "障害物名称"
        '
        'rbSitu0
        '
        Me.rbSitu0.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSitu0.Location = New System.Drawing.Point(4, 3)
        Me.rbSitu0.Name = "rbSitu0"
        Me.rbSitu0.Size = New System.Drawing.Size(45, 21)
        Me.rbSitu0.TabIndex = 44
        Me.rbSitu0.Text = "追加"
        Me.rbSitu0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbSitu0.UseVisualStyleBackColor = True
        '
        'rbSitu1
        '
        Me.rbSitu1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSitu1.Location = New System.Drawing.Point(55, 3)
        Me.rbSitu1.Name = "rbSitu1"
        Me.rbSitu1.Size = New System.Drawing.Size(45, 21)
        Me.rbSitu1.TabIndex = 45
        Me.rbSitu1.Text = "選択"
        Me.rbSitu1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbSitu1.UseVisualStyleBackColor = True
        '
        'rbSitu2
        '
        Me.rbSitu2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSitu2.Location = New System.Drawing.Point(106, 3)
        Me.rbSitu2.Name = "rbSitu2"
        Me.rbSitu2.Size = New System.Drawing.Size(45, 21)
        Me.rbSitu2.TabIndex = 46
        Me.rbSitu2.Text = "変更"
        Me.rbSitu2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbSitu2.UseVisualStyleBackColor = True
        '
        'panSitu
        '
        Me.panSitu.Controls.Add(Me.rbSitu0)
        Me.panSitu.Controls.Add(Me.rbSitu2)
        Me.panSitu.Controls.Add(Me.rbSitu1)
        Me.panSitu.Location = New System.Drawing.Point(47, 47)
        Me.panSitu.Name = "panSitu"
        Me.panSitu.Size = New System.Drawing.Size(189, 28)
        Me.panSitu.TabIndex = 47
        '
        'iRD
        '
        Me.iRD.BackColor = System.Drawing.Color.Transparent
        Me.iRD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.iRD.Image = CType(resources.GetObject("iRD.Image"), System.Drawing.Image)
        Me.iRD.Location = New System.Drawing.Point(5, 436)
        Me.iRD.Margin = New System.Windows.Forms.Padding(0)
        Me.iRD.Name = "iRD"
        Me.iRD.Size = New System.Drawing.Size(17, 17)
        Me.iRD.TabIndex = 78
        Me.iRD.TabStop = False
        '
        'buAllDel
        '
        Me.buAllDel.Location = New System.Drawing.Point(5, 369)
        Me.buAllDel.Name = "buAllDel"
        Me.buAllDel.Size = New System.Drawing.Size(75, 23)
        Me.buAllDel.TabIndex = 79
        Me.buAllDel.TabStop = False
        Me.buAllDel.Text = "全削除"
        Me.buAllDel.UseVisualStyleBackColor = True
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.Pink
        Me.buClose.Location = New System.Drawing.Point(176, 393)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(60, 60)
        Me.buClose.TabIndex = 80
        Me.buClose.TabStop = False
        Me.buClose.Text = "閉じる"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'l_mapEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(894, 658)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.buAllDel)
        Me.Controls.Add(Me.iRD)
        Me.Controls.Add(Me.panSitu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkRSpeed)
        Me.Controls.Add(Me.chkRAng)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkRGra)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.iLine)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.chkLine)
        Me.Controls.Add(Me.iAst)
        Me.Controls.Add(Me.buLoad)
        Me.Controls.Add(Me.buSave)
        Me.Controls.Add(Me.linfo)
        Me.Controls.Add(Me.ChkAstAng)
        Me.Controls.Add(Me.chkDispFleet)
        Me.Controls.Add(Me.chkAdd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbStage)
        Me.Controls.Add(Me.iMap)
        Me.Controls.Add(Me.lAstName)
        Me.Name = "l_mapEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "障害物配置ツール"
        CType(Me.iLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iAst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSitu.ResumeLayout(False)
        CType(Me.iRD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents chkRAng As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkRGra As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents iLine As System.Windows.Forms.PictureBox
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents chkLine As System.Windows.Forms.CheckBox
    Friend WithEvents iAst As System.Windows.Forms.PictureBox
    Friend WithEvents buLoad As System.Windows.Forms.Button
    Friend WithEvents buSave As System.Windows.Forms.Button
    Friend WithEvents linfo As System.Windows.Forms.Label
    Friend WithEvents ChkAstAng As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispFleet As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdd As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbStage As System.Windows.Forms.ComboBox
    Friend WithEvents iMap As System.Windows.Forms.PictureBox
    Friend WithEvents lAstName As System.Windows.Forms.Label
    Friend WithEvents rbSitu0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSitu1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSitu2 As System.Windows.Forms.RadioButton
    Friend WithEvents panSitu As System.Windows.Forms.Panel
    Friend WithEvents iRD As System.Windows.Forms.PictureBox
    Friend WithEvents buAllDel As System.Windows.Forms.Button
    Friend WithEvents buClose As System.Windows.Forms.Button
End Class
