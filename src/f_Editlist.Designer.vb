<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_Editlist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_Editlist))
        Me.lst_T = New System.Windows.Forms.ListBox()
        Me.bu_Amst = New System.Windows.Forms.Button()
        Me.iTBook = New System.Windows.Forms.PictureBox()
        Me.buSort07 = New System.Windows.Forms.Button()
        Me.buSort08 = New System.Windows.Forms.Button()
        Me.buSort06 = New System.Windows.Forms.Button()
        Me.buSort05 = New System.Windows.Forms.Button()
        Me.buSort04 = New System.Windows.Forms.Button()
        Me.buSort03 = New System.Windows.Forms.Button()
        Me.buSort02 = New System.Windows.Forms.Button()
        Me.buSort01 = New System.Windows.Forms.Button()
        Me.buSort00 = New System.Windows.Forms.Button()
        Me.bu_Side = New System.Windows.Forms.Button()
        Me.buUpD = New System.Windows.Forms.Button()
        Me.buAdd = New System.Windows.Forms.Button()
        Me.buClose = New System.Windows.Forms.Button()
        Me.buReset = New System.Windows.Forms.Button()
        Me.buSort09 = New System.Windows.Forms.Button()
        Me.lCnt = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.buDelet = New System.Windows.Forms.Button()
        CType(Me.iTBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lst_T
        '
        Me.lst_T.BackColor = System.Drawing.Color.Black
        Me.lst_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lst_T.ForeColor = System.Drawing.Color.White
        Me.lst_T.FormattingEnabled = True
        Me.lst_T.Location = New System.Drawing.Point(71, 51)
        Me.lst_T.Name = "lst_T"
        Me.lst_T.ScrollAlwaysVisible = True
        Me.lst_T.Size = New System.Drawing.Size(714, 433)
        Me.lst_T.TabIndex = 0
        Me.lst_T.TabStop = False
        '
        'bu_Amst
        '
        Me.bu_Amst.ForeColor = System.Drawing.Color.DarkGray
        Me.bu_Amst.Location = New System.Drawing.Point(644, 493)
        Me.bu_Amst.Name = "bu_Amst"
        Me.bu_Amst.Size = New System.Drawing.Size(75, 20)
        Me.bu_Amst.TabIndex = 1
        Me.bu_Amst.TabStop = False
        Me.bu_Amst.Text = "ModeAmst"
        Me.bu_Amst.UseVisualStyleBackColor = True
        Me.bu_Amst.Visible = False
        '
        'iTBook
        '
        Me.iTBook.BackColor = System.Drawing.Color.Transparent
        Me.iTBook.Location = New System.Drawing.Point(5, 51)
        Me.iTBook.Name = "iTBook"
        Me.iTBook.Size = New System.Drawing.Size(60, 433)
        Me.iTBook.TabIndex = 2
        Me.iTBook.TabStop = False
        '
        'buSort07
        '
        Me.buSort07.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buSort07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort07.ForeColor = System.Drawing.Color.Black
        Me.buSort07.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort07.Location = New System.Drawing.Point(617, 13)
        Me.buSort07.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort07.Name = "buSort07"
        Me.buSort07.Size = New System.Drawing.Size(27, 36)
        Me.buSort07.TabIndex = 31
        Me.buSort07.TabStop = False
        Me.buSort07.Tag = "False"
        Me.buSort07.Text = "防御"
        Me.buSort07.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort07.UseVisualStyleBackColor = False
        '
        'buSort08
        '
        Me.buSort08.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort08.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort08.ForeColor = System.Drawing.Color.Black
        Me.buSort08.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.Location = New System.Drawing.Point(703, 28)
        Me.buSort08.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort08.Name = "buSort08"
        Me.buSort08.Size = New System.Drawing.Size(63, 21)
        Me.buSort08.TabIndex = 30
        Me.buSort08.TabStop = False
        Me.buSort08.Tag = "False"
        Me.buSort08.Text = "属性"
        Me.buSort08.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort08.UseVisualStyleBackColor = False
        '
        'buSort06
        '
        Me.buSort06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSort06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort06.ForeColor = System.Drawing.Color.Black
        Me.buSort06.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort06.Location = New System.Drawing.Point(589, 13)
        Me.buSort06.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort06.Name = "buSort06"
        Me.buSort06.Size = New System.Drawing.Size(27, 36)
        Me.buSort06.TabIndex = 29
        Me.buSort06.TabStop = False
        Me.buSort06.Tag = "False"
        Me.buSort06.Text = "攻撃"
        Me.buSort06.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort06.UseVisualStyleBackColor = False
        '
        'buSort05
        '
        Me.buSort05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buSort05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort05.ForeColor = System.Drawing.Color.Black
        Me.buSort05.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort05.Location = New System.Drawing.Point(561, 13)
        Me.buSort05.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort05.Name = "buSort05"
        Me.buSort05.Size = New System.Drawing.Size(27, 36)
        Me.buSort05.TabIndex = 28
        Me.buSort05.TabStop = False
        Me.buSort05.Tag = "False"
        Me.buSort05.Text = "機動"
        Me.buSort05.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort05.UseVisualStyleBackColor = False
        '
        'buSort04
        '
        Me.buSort04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buSort04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort04.ForeColor = System.Drawing.Color.Black
        Me.buSort04.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort04.Location = New System.Drawing.Point(533, 13)
        Me.buSort04.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort04.Name = "buSort04"
        Me.buSort04.Size = New System.Drawing.Size(27, 36)
        Me.buSort04.TabIndex = 27
        Me.buSort04.TabStop = False
        Me.buSort04.Tag = "False"
        Me.buSort04.Text = "情報"
        Me.buSort04.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort04.UseVisualStyleBackColor = False
        '
        'buSort03
        '
        Me.buSort03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.buSort03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort03.ForeColor = System.Drawing.Color.Black
        Me.buSort03.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort03.Location = New System.Drawing.Point(505, 13)
        Me.buSort03.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort03.Name = "buSort03"
        Me.buSort03.Size = New System.Drawing.Size(27, 36)
        Me.buSort03.TabIndex = 26
        Me.buSort03.TabStop = False
        Me.buSort03.Tag = "False"
        Me.buSort03.Text = "運営"
        Me.buSort03.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort03.UseVisualStyleBackColor = False
        '
        'buSort02
        '
        Me.buSort02.BackColor = System.Drawing.Color.PaleGreen
        Me.buSort02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort02.ForeColor = System.Drawing.Color.Black
        Me.buSort02.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.buSort02.Location = New System.Drawing.Point(477, 13)
        Me.buSort02.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort02.Name = "buSort02"
        Me.buSort02.Size = New System.Drawing.Size(27, 36)
        Me.buSort02.TabIndex = 25
        Me.buSort02.TabStop = False
        Me.buSort02.Tag = "False"
        Me.buSort02.Text = "統率"
        Me.buSort02.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort02.UseVisualStyleBackColor = False
        '
        'buSort01
        '
        Me.buSort01.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort01.ForeColor = System.Drawing.Color.Black
        Me.buSort01.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort01.Location = New System.Drawing.Point(412, 28)
        Me.buSort01.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort01.Name = "buSort01"
        Me.buSort01.Size = New System.Drawing.Size(63, 21)
        Me.buSort01.TabIndex = 24
        Me.buSort01.TabStop = False
        Me.buSort01.Tag = "False"
        Me.buSort01.Text = "階級"
        Me.buSort01.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort01.UseVisualStyleBackColor = False
        '
        'buSort00
        '
        Me.buSort00.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort00.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort00.ForeColor = System.Drawing.Color.Black
        Me.buSort00.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort00.Location = New System.Drawing.Point(133, 28)
        Me.buSort00.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort00.Name = "buSort00"
        Me.buSort00.Size = New System.Drawing.Size(277, 21)
        Me.buSort00.TabIndex = 23
        Me.buSort00.TabStop = False
        Me.buSort00.Tag = "False"
        Me.buSort00.Text = "氏名"
        Me.buSort00.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort00.UseVisualStyleBackColor = False
        '
        'bu_Side
        '
        Me.bu_Side.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bu_Side.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bu_Side.ForeColor = System.Drawing.Color.Black
        Me.bu_Side.Location = New System.Drawing.Point(71, 28)
        Me.bu_Side.Margin = New System.Windows.Forms.Padding(1)
        Me.bu_Side.Name = "bu_Side"
        Me.bu_Side.Size = New System.Drawing.Size(60, 21)
        Me.bu_Side.TabIndex = 32
        Me.bu_Side.TabStop = False
        Me.bu_Side.Tag = "2"
        Me.bu_Side.Text = "陣営"
        Me.bu_Side.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_Side.UseVisualStyleBackColor = False
        '
        'buUpD
        '
        Me.buUpD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buUpD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buUpD.Location = New System.Drawing.Point(137, 493)
        Me.buUpD.Name = "buUpD"
        Me.buUpD.Size = New System.Drawing.Size(60, 60)
        Me.buUpD.TabIndex = 208
        Me.buUpD.TabStop = False
        Me.buUpD.Text = "編集"
        Me.buUpD.UseVisualStyleBackColor = False
        '
        'buAdd
        '
        Me.buAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buAdd.Location = New System.Drawing.Point(203, 493)
        Me.buAdd.Name = "buAdd"
        Me.buAdd.Size = New System.Drawing.Size(60, 60)
        Me.buAdd.TabIndex = 209
        Me.buAdd.TabStop = False
        Me.buAdd.Text = "新規"
        Me.buAdd.UseVisualStyleBackColor = False
        '
        'buClose
        '
        Me.buClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buClose.Location = New System.Drawing.Point(725, 493)
        Me.buClose.Name = "buClose"
        Me.buClose.Size = New System.Drawing.Size(60, 60)
        Me.buClose.TabIndex = 210
        Me.buClose.TabStop = False
        Me.buClose.Text = "終了"
        Me.buClose.UseVisualStyleBackColor = False
        '
        'buReset
        '
        Me.buReset.BackColor = System.Drawing.Color.Transparent
        Me.buReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.buReset.Location = New System.Drawing.Point(629, 519)
        Me.buReset.Name = "buReset"
        Me.buReset.Size = New System.Drawing.Size(90, 21)
        Me.buReset.TabIndex = 211
        Me.buReset.TabStop = False
        Me.buReset.Text = "再起動"
        Me.buReset.UseVisualStyleBackColor = False
        Me.buReset.Visible = False
        '
        'buSort09
        '
        Me.buSort09.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buSort09.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buSort09.ForeColor = System.Drawing.Color.Black
        Me.buSort09.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort09.Location = New System.Drawing.Point(646, 28)
        Me.buSort09.Margin = New System.Windows.Forms.Padding(1)
        Me.buSort09.Name = "buSort09"
        Me.buSort09.Size = New System.Drawing.Size(55, 21)
        Me.buSort09.TabIndex = 212
        Me.buSort09.TabStop = False
        Me.buSort09.Tag = "False"
        Me.buSort09.Text = "性別"
        Me.buSort09.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buSort09.UseVisualStyleBackColor = False
        '
        'lCnt
        '
        Me.lCnt.AutoSize = True
        Me.lCnt.BackColor = System.Drawing.Color.Transparent
        Me.lCnt.ForeColor = System.Drawing.Color.White
        Me.lCnt.Location = New System.Drawing.Point(269, 493)
        Me.lCnt.Name = "lCnt"
        Me.lCnt.Size = New System.Drawing.Size(38, 12)
        Me.lCnt.TabIndex = 213
        Me.lCnt.Text = "Label1"
        Me.lCnt.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(791, 51)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 433)
        Me.PictureBox1.TabIndex = 214
        Me.PictureBox1.TabStop = False
        '
        'buDelet
        '
        Me.buDelet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.buDelet.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buDelet.Location = New System.Drawing.Point(71, 493)
        Me.buDelet.Name = "buDelet"
        Me.buDelet.Size = New System.Drawing.Size(60, 60)
        Me.buDelet.TabIndex = 215
        Me.buDelet.TabStop = False
        Me.buDelet.Text = "削除"
        Me.buDelet.UseVisualStyleBackColor = False
        '
        'f_Editlist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(858, 561)
        Me.Controls.Add(Me.buDelet)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lCnt)
        Me.Controls.Add(Me.buSort09)
        Me.Controls.Add(Me.buReset)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.buAdd)
        Me.Controls.Add(Me.buUpD)
        Me.Controls.Add(Me.bu_Side)
        Me.Controls.Add(Me.buSort07)
        Me.Controls.Add(Me.buSort08)
        Me.Controls.Add(Me.buSort06)
        Me.Controls.Add(Me.buSort05)
        Me.Controls.Add(Me.buSort04)
        Me.Controls.Add(Me.buSort03)
        Me.Controls.Add(Me.buSort02)
        Me.Controls.Add(Me.buSort01)
        Me.Controls.Add(Me.buSort00)
        Me.Controls.Add(Me.iTBook)
        Me.Controls.Add(Me.bu_Amst)
        Me.Controls.Add(Me.lst_T)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_Editlist"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "新規提督登録"
        CType(Me.iTBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst_T As System.Windows.Forms.ListBox
    Friend WithEvents bu_Amst As System.Windows.Forms.Button
    Friend WithEvents iTBook As System.Windows.Forms.PictureBox
    Friend WithEvents buSort07 As System.Windows.Forms.Button
    Friend WithEvents buSort08 As System.Windows.Forms.Button
    Friend WithEvents buSort06 As System.Windows.Forms.Button
    Friend WithEvents buSort05 As System.Windows.Forms.Button
    Friend WithEvents buSort04 As System.Windows.Forms.Button
    Friend WithEvents buSort03 As System.Windows.Forms.Button
    Friend WithEvents buSort02 As System.Windows.Forms.Button
    Friend WithEvents buSort01 As System.Windows.Forms.Button
    Friend WithEvents buSort00 As System.Windows.Forms.Button
    Friend WithEvents bu_Side As System.Windows.Forms.Button
    Friend WithEvents buUpD As System.Windows.Forms.Button
    Friend WithEvents buAdd As System.Windows.Forms.Button
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents buSort09 As System.Windows.Forms.Button
    Friend WithEvents lCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents buDelet As System.Windows.Forms.Button
End Class
