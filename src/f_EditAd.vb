' Part of a Windows Forms form: it releases the form's component container on disposal, declares
' the controls used elsewhere in the class, and holds the form's working state. Most of that state
' comes in two-element arrays indexed 0 and 1, and several are two-by-six tables whose second
' index matches the six lAbi labels and six iBar picture boxes. The constructor must run
' InitializeComponent first, because every control field stays Nothing until then.
Imports privaza.m_Common
Imports privaza.m_Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class f_EditAd
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws, so the
        ' form's own resources are still released.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched;
            ' components stays Nothing when no component was ever added to a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach handlers to these fields, and assigning
    ''' a new control to a field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents bu40 As System.Windows.Forms.Button
    Friend WithEvents bu31 As System.Windows.Forms.Button
    Friend WithEvents bu30 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSex As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEMark As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbEq0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbEq1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lFs As System.Windows.Forms.Label
    Friend WithEvents buFs01 As System.Windows.Forms.Button
    Friend WithEvents buFs00 As System.Windows.Forms.Button
    Friend WithEvents buFs11 As System.Windows.Forms.Button
    Friend WithEvents buFs10 As System.Windows.Forms.Button
    Friend WithEvents buFs21 As System.Windows.Forms.Button
    Friend WithEvents buFs20 As System.Windows.Forms.Button
    ''' <summary>
    ''' The buFs buttons are named by row and column, six rows (0 to 5) of two buttons each, the
    ''' same six-by-two shape as prFs.
    ''' </summary>
    Friend WithEvents buFs51 As System.Windows.Forms.Button
    Friend WithEvents buFs50 As System.Windows.Forms.Button
    Friend WithEvents buFs41 As System.Windows.Forms.Button
    Friend WithEvents buFs40 As System.Windows.Forms.Button
    Friend WithEvents buFs31 As System.Windows.Forms.Button
    Friend WithEvents buFs30 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lFsBonus As System.Windows.Forms.Label
    Friend WithEvents buFsReset As System.Windows.Forms.Button
    Friend WithEvents buFsEdiReset As System.Windows.Forms.Button
    Friend WithEvents buRamdom As System.Windows.Forms.Button
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents tData As System.Windows.Forms.TextBox
    Friend WithEvents cb_Name As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Gender As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FaceFile As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Rank As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Atb1 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Abi As System.Windows.Forms.CheckBox
    Friend WithEvents cb_EqN2 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_EqN1 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_EMark As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FSkill As System.Windows.Forms.CheckBox
    Friend WithEvents lAbiTotal As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents fE_Tim_Abi As System.Windows.Forms.Timer
    Friend WithEvents buChk0 As System.Windows.Forms.Button
    Friend WithEvents buChk1 As System.Windows.Forms.Button
    Friend WithEvents buFaceFile As System.Windows.Forms.Button
    Friend WithEvents buAmstSave As System.Windows.Forms.Button
    Friend WithEvents lPlaName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lTotal As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents buSide1 As System.Windows.Forms.Button
    Friend WithEvents buSide0 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents rb_0Base As System.Windows.Forms.RadioButton
    Friend WithEvents cb_0Base As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

    Dim drFlg As Integer
    ''' <summary>
    ''' Each (0 To 1) array has two slots, and clPos, prAD, ABonus and FsBonus share that first
    ''' index.
    ''' </summary>
    Dim clPos(0 To 1) As cDrug
    Dim lAbi(0 To 5) As Label
    Dim iBar(0 To 5) As PictureBox

    Dim prAi As Long
    Dim prAD(0 To 1) As AdmiralMst

    Dim ABonus(0 To 1) As Integer
    ''' <summary>
    ''' The second dimension, 0 To 5, has six entries and lines up with lAbi and iBar.
    ''' </summary>
    Dim prAbi(0 To 1, 0 To 5) As Integer


    Dim FsBonus(0 To 1) As Integer
    Dim prFs(0 To 1, 0 To 5) As Integer

    ''' <summary>
    ''' Declared with no bounds, these arrays are Nothing until they are ReDim'd or assigned, so
    ''' indexing them before that throws.
    ''' </summary>
    Dim EADat() As AdmiralMst
    Dim EdAID() As Integer

    Dim SelCmbID As Integer
    Dim ClFlg As Integer
    Dim rndName1() As Object
    Dim rndName2() As Object

    Dim NAStartN As Long = 0

    Dim pr_Fol As String
    Dim pr_fName As String
    Dim pr_atbFlg As Boolean
    Dim chkFlg As Integer

    Dim prTotal As Integer

    Dim pr_Sender As Object
    ''' <summary>
    ''' pr_Cnt starts at 1, not the default 0.
    ''' </summary>
    Dim pr_Cnt As Integer = 1
    ''' <summary>
    ''' The value is stored as a boxed Integer in an Object, so any arithmetic or interval
    ''' assignment that uses it depends on late-bound conversion at run time.
    ''' </summary>
    Dim timInterval As Object = 300
    Dim pr_CreSa As Long

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
