<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_22MMap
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
        Me.panZoom = New System.Windows.Forms.Panel()
        Me.imMap = New System.Windows.Forms.PictureBox()
        CType(Me.imMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panZoom
        '
        Me.panZoom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panZoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panZoom.Location = New System.Drawing.Point(164, 0)
        Me.panZoom.Name = "panZoom"
        Me.panZoom.Size = New System.Drawing.Size(20, 161)
        Me.panZoom.TabIndex = 0
        '
        'imMap
        '
        Me.imMap.BackColor = System.Drawing.Color.Transparent
        Me.imMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.imMap.Location = New System.Drawing.Point(12, 12)
        Me.imMap.Name = "imMap"
        Me.imMap.Size = New System.Drawing.Size(146, 137)
        Me.imMap.TabIndex = 1
        Me.imMap.TabStop = False
        '
        'f_22MMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(184, 161)
        Me.Controls.Add(Me.imMap)
        Me.Controls.Add(Me.panZoom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_22MMap"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "戦場名"
        Me.TopMost = True
        CType(Me.imMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panZoom As System.Windows.Forms.Panel
    Friend WithEvents imMap As System.Windows.Forms.PictureBox
End Class
