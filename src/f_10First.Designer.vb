<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_10First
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
        Me.iBMap = New System.Windows.Forms.PictureBox()
        Me.iBFBack = New System.Windows.Forms.PictureBox()
        Me.iAss = New System.Windows.Forms.PictureBox()
        Me.iFj0 = New System.Windows.Forms.PictureBox()
        Me.iFj1 = New System.Windows.Forms.PictureBox()
        Me.iFj2 = New System.Windows.Forms.PictureBox()
        Me.iFj3 = New System.Windows.Forms.PictureBox()
        Me.iFj4 = New System.Windows.Forms.PictureBox()
        Me.lInfo = New System.Windows.Forms.Label()
        Me.lbYou = New System.Windows.Forms.ListBox()
        Me.buSyutugeki = New System.Windows.Forms.Button()
        Me.buHensei = New System.Windows.Forms.Button()
        Me.buAssign = New System.Windows.Forms.Button()
        Me.buPlace = New System.Windows.Forms.Button()
        Me.buDispatch = New System.Windows.Forms.Button()
        Me.buTeitoku = New System.Windows.Forms.Button()
        Me.buTList = New System.Windows.Forms.Button()
        Me.buBoard = New System.Windows.Forms.Button()
        Me.buMusic = New System.Windows.Forms.Button()
        Me.buReset = New System.Windows.Forms.Button()
        Me.buMapEdit = New System.Windows.Forms.Button()
        Me.buEditPeru = New System.Windows.Forms.Button()
        Me.buAssess = New System.Windows.Forms.Button()
        CType(Me.iBMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iBFBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iAss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFj0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFj1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFj2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFj3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFj4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iBMap
        '
        Me.iBMap.BackColor = System.Drawing.Color.Black
        Me.iBMap.Location = New System.Drawing.Point(3, 3)
        Me.iBMap.Name = "iBMap"
        Me.iBMap.Size = New System.Drawing.Size(800, 600)
        Me.iBMap.TabIndex = 0
        Me.iBMap.TabStop = False
        '
        'iBFBack
        '
        Me.iBFBack.BackColor = System.Drawing.Color.Black
        Me.iBFBack.Location = New System.Drawing.Point(808, 62)
        Me.iBFBack.Name = "iBFBack"
        Me.iBFBack.Size = New System.Drawing.Size(320, 320)
        Me.iBFBack.TabIndex = 1
        Me.iBFBack.TabStop = False
        '
        'iAss
        '
        Me.iAss.BackColor = System.Drawing.Color.Black
        Me.iAss.Location = New System.Drawing.Point(808, 386)
        Me.iAss.Name = "iAss"
        Me.iAss.Size = New System.Drawing.Size(145, 123)
        Me.iAss.TabIndex = 2
        Me.iAss.TabStop = False
        '
        'iFj0
        '
        Me.iFj0.BackColor = System.Drawing.Color.Black
        Me.iFj0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iFj0.Location = New System.Drawing.Point(1134, 62)
        Me.iFj0.Name = "iFj0"
        Me.iFj0.Size = New System.Drawing.Size(62, 62)
        Me.iFj0.TabIndex = 3
        Me.iFj0.TabStop = False
        '
        'iFj1
        '
        Me.iFj1.BackColor = System.Drawing.Color.Black
        Me.iFj1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iFj1.Location = New System.Drawing.Point(1134, 126)
        Me.iFj1.Name = "iFj1"
        Me.iFj1.Size = New System.Drawing.Size(62, 62)
        Me.iFj1.TabIndex = 4
        Me.iFj1.TabStop = False
        '
        'iFj2
        '
        Me.iFj2.BackColor = System.Drawing.Color.Black
        Me.iFj2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iFj2.Location = New System.Drawing.Point(1134, 190)
        Me.iFj2.Name = "iFj2"
        Me.iFj2.Size = New System.Drawing.Size(62, 62)
        Me.iFj2.TabIndex = 5
        Me.iFj2.TabStop = False
        '
        'iFj3
        '
        Me.iFj3.BackColor = System.Drawing.Color.Black
        Me.iFj3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iFj3.Location = New System.Drawing.Point(1134, 254)
        Me.iFj3.Name = "iFj3"
        Me.iFj3.Size = New System.Drawing.Size(62, 62)
        Me.iFj3.TabIndex = 6
        Me.iFj3.TabStop = False
        '
        'iFj4
        '
        Me.iFj4.BackColor = System.Drawing.Color.Black
        Me.iFj4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iFj4.Location = New System.Drawing.Point(1134, 318)
        Me.iFj4.Name = "iFj4"
        Me.iFj4.Size = New System.Drawing.Size(62, 62)
        Me.iFj4.TabIndex = 7
        Me.iFj4.TabStop = False
        '
        'lInfo
        '
        Me.lInfo.BackColor = System.Drawing.Color.Black
        Me.lInfo.ForeColor = System.Drawing.Color.White
        Me.lInfo.Location = New System.Drawing.Point(808, 3)
        Me.lInfo.Name = "lInfo"
        Me.lInfo.Size = New System.Drawing.Size(388, 56)
        Me.lInfo.TabIndex = 8
        '
        'lbYou
        '
        Me.lbYou.BackColor = System.Drawing.Color.Black
        Me.lbYou.ForeColor = System.Drawing.Color.White
        Me.lbYou.IntegralHeight = False
        Me.lbYou.Location = New System.Drawing.Point(808, 581)
        Me.lbYou.Name = "lbYou"
        Me.lbYou.Size = New System.Drawing.Size(388, 55)
        Me.lbYou.TabIndex = 9
        Me.lbYou.TabStop = False
        '
        'buSyutugeki
        '
        Me.buSyutugeki.BackColor = System.Drawing.Color.Pink
        Me.buSyutugeki.ForeColor = System.Drawing.Color.Black
        Me.buSyutugeki.Location = New System.Drawing.Point(957, 386)
        Me.buSyutugeki.Name = "buSyutugeki"
        Me.buSyutugeki.Size = New System.Drawing.Size(239, 123)
        Me.buSyutugeki.TabIndex = 10
        Me.buSyutugeki.TabStop = False
        Me.buSyutugeki.Text = "出撃"
        Me.buSyutugeki.UseVisualStyleBackColor = False
        '
        'buHensei
        '
        Me.buHensei.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buHensei.ForeColor = System.Drawing.Color.Black
        Me.buHensei.Location = New System.Drawing.Point(808, 513)
        Me.buHensei.Name = "buHensei"
        Me.buHensei.Size = New System.Drawing.Size(74, 30)
        Me.buHensei.TabIndex = 11
        Me.buHensei.TabStop = False
        Me.buHensei.Text = "編成"
        Me.buHensei.UseVisualStyleBackColor = False
        '
        'buAssign
        '
        Me.buAssign.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAssign.ForeColor = System.Drawing.Color.Black
        Me.buAssign.Location = New System.Drawing.Point(886, 513)
        Me.buAssign.Name = "buAssign"
        Me.buAssign.Size = New System.Drawing.Size(74, 30)
        Me.buAssign.TabIndex = 12
        Me.buAssign.TabStop = False
        Me.buAssign.Text = "配属"
        Me.buAssign.UseVisualStyleBackColor = False
        '
        'buPlace
        '
        Me.buPlace.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buPlace.ForeColor = System.Drawing.Color.Black
        Me.buPlace.Location = New System.Drawing.Point(964, 513)
        Me.buPlace.Name = "buPlace"
        Me.buPlace.Size = New System.Drawing.Size(74, 30)
        Me.buPlace.TabIndex = 13
        Me.buPlace.TabStop = False
        Me.buPlace.Text = "配置"
        Me.buPlace.UseVisualStyleBackColor = False
        '
        'buDispatch
        '
        Me.buDispatch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buDispatch.ForeColor = System.Drawing.Color.Black
        Me.buDispatch.Location = New System.Drawing.Point(1042, 513)
        Me.buDispatch.Name = "buDispatch"
        Me.buDispatch.Size = New System.Drawing.Size(74, 30)
        Me.buDispatch.TabIndex = 14
        Me.buDispatch.TabStop = False
        Me.buDispatch.Text = "出撃艦隊"
        Me.buDispatch.UseVisualStyleBackColor = False
        '
        'buTeitoku
        '
        Me.buTeitoku.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buTeitoku.ForeColor = System.Drawing.Color.Black
        Me.buTeitoku.Location = New System.Drawing.Point(1120, 513)
        Me.buTeitoku.Name = "buTeitoku"
        Me.buTeitoku.Size = New System.Drawing.Size(74, 30)
        Me.buTeitoku.TabIndex = 15
        Me.buTeitoku.TabStop = False
        Me.buTeitoku.Text = "提督"
        Me.buTeitoku.UseVisualStyleBackColor = False
        '
        'buTList
        '
        Me.buTList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buTList.ForeColor = System.Drawing.Color.Black
        Me.buTList.Location = New System.Drawing.Point(808, 547)
        Me.buTList.Name = "buTList"
        Me.buTList.Size = New System.Drawing.Size(74, 30)
        Me.buTList.TabIndex = 16
        Me.buTList.TabStop = False
        Me.buTList.Text = "提督リスト"
        Me.buTList.UseVisualStyleBackColor = False
        '
        'buBoard
        '
        Me.buBoard.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buBoard.ForeColor = System.Drawing.Color.Black
        Me.buBoard.Location = New System.Drawing.Point(886, 547)
        Me.buBoard.Name = "buBoard"
        Me.buBoard.Size = New System.Drawing.Size(74, 30)
        Me.buBoard.TabIndex = 17
        Me.buBoard.TabStop = False
        Me.buBoard.Text = "資料"
        Me.buBoard.UseVisualStyleBackColor = False
        '
        'buMusic
        '
        Me.buMusic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buMusic.ForeColor = System.Drawing.Color.Black
        Me.buMusic.Location = New System.Drawing.Point(964, 547)
        Me.buMusic.Name = "buMusic"
        Me.buMusic.Size = New System.Drawing.Size(74, 30)
        Me.buMusic.TabIndex = 18
        Me.buMusic.TabStop = False
        Me.buMusic.Text = "BGM"
        Me.buMusic.UseVisualStyleBackColor = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buReset.ForeColor = System.Drawing.Color.Black
        Me.buReset.Location = New System.Drawing.Point(1042, 547)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(74, 30)
        Me.buReset.TabIndex = 19
        Me.buReset.TabStop = False
        Me.buReset.Text = "初期化"
        Me.buReset.UseVisualStyleBackColor = False
        '
        'buMapEdit
        '
        Me.buMapEdit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buMapEdit.ForeColor = System.Drawing.Color.Black
        Me.buMapEdit.Location = New System.Drawing.Point(3, 607)
        Me.buMapEdit.Name = "buMapEdit"
        Me.buMapEdit.Size = New System.Drawing.Size(74, 30)
        Me.buMapEdit.TabIndex = 20
        Me.buMapEdit.TabStop = False
        Me.buMapEdit.Text = "マップ編集"
        Me.buMapEdit.UseVisualStyleBackColor = False
        '
        'buEditPeru
        '
        Me.buEditPeru.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buEditPeru.ForeColor = System.Drawing.Color.Black
        Me.buEditPeru.Location = New System.Drawing.Point(81, 607)
        Me.buEditPeru.Name = "buEditPeru"
        Me.buEditPeru.Size = New System.Drawing.Size(74, 30)
        Me.buEditPeru.TabIndex = 21
        Me.buEditPeru.TabStop = False
        Me.buEditPeru.Text = "提督登録"
        Me.buEditPeru.UseVisualStyleBackColor = False
        '
        'buAssess
        '
        Me.buAssess.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buAssess.ForeColor = System.Drawing.Color.Black
        Me.buAssess.Location = New System.Drawing.Point(159, 607)
        Me.buAssess.Name = "buAssess"
        Me.buAssess.Size = New System.Drawing.Size(74, 30)
        Me.buAssess.TabIndex = 22
        Me.buAssess.TabStop = False
        Me.buAssess.Text = "評価"
        Me.buAssess.UseVisualStyleBackColor = False
        '
        'f_10First
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1200, 640)
        Me.Controls.Add(Me.buAssess)
        Me.Controls.Add(Me.buEditPeru)
        Me.Controls.Add(Me.buMapEdit)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.buMusic)
        Me.Controls.Add(Me.buBoard)
        Me.Controls.Add(Me.buTList)
        Me.Controls.Add(Me.buTeitoku)
        Me.Controls.Add(Me.buDispatch)
        Me.Controls.Add(Me.buPlace)
        Me.Controls.Add(Me.buAssign)
        Me.Controls.Add(Me.buHensei)
        Me.Controls.Add(Me.buSyutugeki)
        Me.Controls.Add(Me.lbYou)
        Me.Controls.Add(Me.lInfo)
        Me.Controls.Add(Me.iFj4)
        Me.Controls.Add(Me.iFj3)
        Me.Controls.Add(Me.iFj2)
        Me.Controls.Add(Me.iFj1)
        Me.Controls.Add(Me.iFj0)
        Me.Controls.Add(Me.iAss)
        Me.Controls.Add(Me.iBFBack)
        Me.Controls.Add(Me.iBMap)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "f_10First"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "戦略"
        CType(Me.iBMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iBFBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iAss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFj0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFj1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFj2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFj3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFj4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents iBMap As System.Windows.Forms.PictureBox
    Friend WithEvents iBFBack As System.Windows.Forms.PictureBox
    Friend WithEvents iAss As System.Windows.Forms.PictureBox
    Friend WithEvents iFj0 As System.Windows.Forms.PictureBox
    Friend WithEvents iFj1 As System.Windows.Forms.PictureBox
    Friend WithEvents iFj2 As System.Windows.Forms.PictureBox
    Friend WithEvents iFj3 As System.Windows.Forms.PictureBox
    Friend WithEvents iFj4 As System.Windows.Forms.PictureBox
    Friend WithEvents lInfo As System.Windows.Forms.Label
    Friend WithEvents lbYou As System.Windows.Forms.ListBox
    Friend WithEvents buSyutugeki As System.Windows.Forms.Button
    Friend WithEvents buHensei As System.Windows.Forms.Button
    Friend WithEvents buAssign As System.Windows.Forms.Button
    Friend WithEvents buPlace As System.Windows.Forms.Button
    Friend WithEvents buDispatch As System.Windows.Forms.Button
    Friend WithEvents buTeitoku As System.Windows.Forms.Button
    Friend WithEvents buTList As System.Windows.Forms.Button
    Friend WithEvents buBoard As System.Windows.Forms.Button
    Friend WithEvents buMusic As System.Windows.Forms.Button
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents buMapEdit As System.Windows.Forms.Button
    Friend WithEvents buEditPeru As System.Windows.Forms.Button
    Friend WithEvents buAssess As System.Windows.Forms.Button
End Class
