<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class zf_30Assess
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.iFace000 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.iFace100 = New System.Windows.Forms.PictureBox()
        Me.lName0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.iFace000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iFace100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iFace000
        '
        Me.iFace000.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace000.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace000.Location = New System.Drawing.Point(280, 19)
        Me.iFace000.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace000.Name = "iFace000"
        Me.iFace000.Size = New System.Drawing.Size(75, 95)
        Me.iFace000.TabIndex = 60
        Me.iFace000.TabStop = False
        Me.iFace000.Tag = ""
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(784, 561)
        Me.PictureBox4.TabIndex = 61
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = ""
        '
        'iFace100
        '
        Me.iFace100.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.iFace100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iFace100.Location = New System.Drawing.Point(428, 19)
        Me.iFace100.Margin = New System.Windows.Forms.Padding(0)
        Me.iFace100.Name = "iFace100"
        Me.iFace100.Size = New System.Drawing.Size(75, 95)
        Me.iFace100.TabIndex = 62
        Me.iFace100.TabStop = False
        Me.iFace100.Tag = ""
        '
        'lName0
        '
        Me.lName0.ForeColor = System.Drawing.Color.White
        Me.lName0.Location = New System.Drawing.Point(37, 19)
        Me.lName0.Name = "lName0"
        Me.lName0.Size = New System.Drawing.Size(240, 24)
        Me.lName0.TabIndex = 63
        Me.lName0.Text = "帝国軍総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラインハルト・フォン・ローエングラム上級大将"
        Me.lName0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(506, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 24)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "同盟軍総司令官" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ヤン・ウェンリー大将"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(780, 12)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "　アルテア星域会戦　宇宙暦 799年　帝国暦 488年　12月　31日　1800時開戦　宇宙暦 800年　帝国暦 489年　1月　1日　180" & _
    "0時　決着"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(274, 60)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "5個艦隊　提督30名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "艦艇　99,999隻　兵員　10,000,000名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "残存　99,999隻　撃沈　99,999隻　未帰還率　" &
    "100.00％" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戦死　10,000,000名　未帰還率　100.00％"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(506, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(274, 60)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "5個艦隊　提督30名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "艦艇　99,999隻　兵員　10,000,000名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "残存　99,999隻　撃沈　99,999隻　未帰還率　" &
    "100.00％" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戦死　10,000,000名　未帰還率　100.00％"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(24, 139)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(554, 278)
        Me.PictureBox1.TabIndex = 68
        Me.PictureBox1.TabStop = False
        '
        'zf_30Assess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lName0)
        Me.Controls.Add(Me.iFace100)
        Me.Controls.Add(Me.iFace000)
        Me.Controls.Add(Me.PictureBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_30Assess"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "評価"
        CType(Me.iFace000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iFace100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents iFace000 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace100 As System.Windows.Forms.PictureBox
    Friend WithEvents lName0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
