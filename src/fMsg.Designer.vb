<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMsg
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
        Me.lName = New System.Windows.Forms.Label()
        Me.iOpe = New System.Windows.Forms.PictureBox()
        Me.lmsg = New System.Windows.Forms.Label()
        Me.buOk100 = New System.Windows.Forms.Button()
        Me.buCancel = New System.Windows.Forms.Button()
        Me.buOk = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lPm0 = New System.Windows.Forms.Label()
        Me.lPm1 = New System.Windows.Forms.Label()
        Me.bu10 = New System.Windows.Forms.Button()
        Me.bu11 = New System.Windows.Forms.Button()
        Me.bu01 = New System.Windows.Forms.Button()
        Me.bu00 = New System.Windows.Forms.Button()
        Me.lEx = New System.Windows.Forms.Label()
        Me.lPage = New System.Windows.Forms.Label()
        Me.iPic = New System.Windows.Forms.PictureBox()
        CType(Me.iOpe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lName
        '
        Me.lName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lName.BackColor = System.Drawing.Color.Transparent
        Me.lName.ForeColor = System.Drawing.Color.White
        Me.lName.Location = New System.Drawing.Point(262, 8)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(400, 14)
        Me.lName.TabIndex = 0
        Me.lName.Text = "マリーンドルフ主席秘書官"
        Me.lName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'iOpe
        '
        Me.iOpe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iOpe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iOpe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iOpe.Location = New System.Drawing.Point(576, 25)
        Me.iOpe.Margin = New System.Windows.Forms.Padding(0)
        Me.iOpe.Name = "iOpe"
        Me.iOpe.Size = New System.Drawing.Size(87, 111)
        Me.iOpe.TabIndex = 3
        Me.iOpe.TabStop = False
        '
        'lmsg
        '
        Me.lmsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lmsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lmsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lmsg.ForeColor = System.Drawing.Color.White
        Me.lmsg.Location = New System.Drawing.Point(12, 25)
        Me.lmsg.Margin = New System.Windows.Forms.Padding(3)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Padding = New System.Windows.Forms.Padding(5)
        Me.lmsg.Size = New System.Drawing.Size(561, 134)
        Me.lmsg.TabIndex = 4
        Me.lmsg.Text = "０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "２" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "３" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "４" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "５" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "７"
        '
        'buOk100
        '
        Me.buOk100.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buOk100.BackColor = System.Drawing.Color.Moccasin
        Me.buOk100.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buOk100.Location = New System.Drawing.Point(576, 140)
        Me.buOk100.Name = "buOk100"
        Me.buOk100.Size = New System.Drawing.Size(87, 24)
        Me.buOk100.TabIndex = 13
        Me.buOk100.TabStop = False
        Me.buOk100.Text = "決定"
        Me.buOk100.UseVisualStyleBackColor = False
        '
        'buCancel
        '
        Me.buCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.buCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buCancel.Location = New System.Drawing.Point(576, 176)
        Me.buCancel.Name = "buCancel"
        Me.buCancel.Size = New System.Drawing.Size(87, 24)
        Me.buCancel.TabIndex = 14
        Me.buCancel.TabStop = False
        Me.buCancel.Text = "撤回"
        Me.buCancel.UseVisualStyleBackColor = False
        '
        'buOk
        '
        Me.buOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buOk.BackColor = System.Drawing.Color.Gainsboro
        Me.buOk.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buOk.Location = New System.Drawing.Point(576, 139)
        Me.buOk.Name = "buOk"
        Me.buOk.Size = New System.Drawing.Size(87, 24)
        Me.buOk.TabIndex = 15
        Me.buOk.TabStop = False
        Me.buOk.Text = "決定"
        Me.buOk.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName.Location = New System.Drawing.Point(110, 174)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(210, 19)
        Me.txtName.TabIndex = 18
        Me.txtName.Visible = False
        '
        'lPm0
        '
        Me.lPm0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lPm0.BackColor = System.Drawing.Color.Silver
        Me.lPm0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPm0.ForeColor = System.Drawing.Color.Black
        Me.lPm0.Location = New System.Drawing.Point(110, 175)
        Me.lPm0.Name = "lPm0"
        Me.lPm0.Size = New System.Drawing.Size(13, 13)
        Me.lPm0.TabIndex = 26
        Me.lPm0.Text = "-"
        Me.lPm0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lPm1
        '
        Me.lPm1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lPm1.BackColor = System.Drawing.Color.Silver
        Me.lPm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPm1.ForeColor = System.Drawing.Color.Black
        Me.lPm1.Location = New System.Drawing.Point(517, 175)
        Me.lPm1.Name = "lPm1"
        Me.lPm1.Size = New System.Drawing.Size(13, 13)
        Me.lPm1.TabIndex = 25
        Me.lPm1.Text = "+"
        Me.lPm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bu10
        '
        Me.bu10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.bu10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu10.Location = New System.Drawing.Point(124, 174)
        Me.bu10.Name = "bu10"
        Me.bu10.Size = New System.Drawing.Size(46, 15)
        Me.bu10.TabIndex = 24
        Me.bu10.TabStop = False
        Me.bu10.Text = "＜＜"
        Me.bu10.UseVisualStyleBackColor = False
        '
        'bu11
        '
        Me.bu11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu11.BackColor = System.Drawing.Color.LightPink
        Me.bu11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu11.Location = New System.Drawing.Point(470, 174)
        Me.bu11.Name = "bu11"
        Me.bu11.Size = New System.Drawing.Size(46, 15)
        Me.bu11.TabIndex = 23
        Me.bu11.TabStop = False
        Me.bu11.Text = "＞＞"
        Me.bu11.UseVisualStyleBackColor = False
        '
        'bu01
        '
        Me.bu01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu01.BackColor = System.Drawing.Color.Gainsboro
        Me.bu01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu01.Location = New System.Drawing.Point(320, 174)
        Me.bu01.Name = "bu01"
        Me.bu01.Size = New System.Drawing.Size(150, 15)
        Me.bu01.TabIndex = 22
        Me.bu01.TabStop = False
        Me.bu01.Text = "＞"
        Me.bu01.UseVisualStyleBackColor = False
        '
        'bu00
        '
        Me.bu00.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu00.BackColor = System.Drawing.Color.Gainsboro
        Me.bu00.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu00.Location = New System.Drawing.Point(170, 174)
        Me.bu00.Name = "bu00"
        Me.bu00.Size = New System.Drawing.Size(150, 15)
        Me.bu00.TabIndex = 21
        Me.bu00.TabStop = False
        Me.bu00.Text = "＜"
        Me.bu00.UseVisualStyleBackColor = False
        '
        'lEx
        '
        Me.lEx.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lEx.BackColor = System.Drawing.Color.Silver
        Me.lEx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lEx.ForeColor = System.Drawing.Color.Black
        Me.lEx.Location = New System.Drawing.Point(110, 189)
        Me.lEx.Name = "lEx"
        Me.lEx.Size = New System.Drawing.Size(420, 14)
        Me.lEx.TabIndex = 20
        Me.lEx.Text = "○○名"
        Me.lEx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lPage
        '
        Me.lPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lPage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lPage.ForeColor = System.Drawing.Color.White
        Me.lPage.Location = New System.Drawing.Point(281, 162)
        Me.lPage.Margin = New System.Windows.Forms.Padding(0)
        Me.lPage.Name = "lPage"
        Me.lPage.Size = New System.Drawing.Size(60, 12)
        Me.lPage.TabIndex = 28
        Me.lPage.Text = "10/10"
        Me.lPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lPage.Visible = False
        '
        'iPic
        '
        Me.iPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iPic.Location = New System.Drawing.Point(3, 3)
        Me.iPic.Name = "iPic"
        Me.iPic.Size = New System.Drawing.Size(528, 18)
        Me.iPic.TabIndex = 27
        Me.iPic.TabStop = False
        '
        'fMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(671, 207)
        Me.Controls.Add(Me.lPage)
        Me.Controls.Add(Me.lName)
        Me.Controls.Add(Me.lPm0)
        Me.Controls.Add(Me.lPm1)
        Me.Controls.Add(Me.bu10)
        Me.Controls.Add(Me.bu11)
        Me.Controls.Add(Me.bu01)
        Me.Controls.Add(Me.bu00)
        Me.Controls.Add(Me.lEx)
        Me.Controls.Add(Me.buOk100)
        Me.Controls.Add(Me.buOk)
        Me.Controls.Add(Me.buCancel)
        Me.Controls.Add(Me.lmsg)
        Me.Controls.Add(Me.iOpe)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.iPic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMsg"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "メッセ窓"
        CType(Me.iOpe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lName As System.Windows.Forms.Label
    Friend WithEvents iOpe As System.Windows.Forms.PictureBox
    Friend WithEvents lmsg As System.Windows.Forms.Label
    Friend WithEvents buOk100 As System.Windows.Forms.Button
    Friend WithEvents buCancel As System.Windows.Forms.Button
    Friend WithEvents buOk As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lPm0 As System.Windows.Forms.Label
    Friend WithEvents lPm1 As System.Windows.Forms.Label
    Friend WithEvents bu10 As System.Windows.Forms.Button
    Friend WithEvents bu11 As System.Windows.Forms.Button
    Friend WithEvents bu01 As System.Windows.Forms.Button
    Friend WithEvents bu00 As System.Windows.Forms.Button
    Friend WithEvents lEx As System.Windows.Forms.Label
    Friend WithEvents lPage As System.Windows.Forms.Label
    Friend WithEvents iPic As System.Windows.Forms.PictureBox
End Class
