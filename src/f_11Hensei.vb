' Declares the designer half of a Windows Forms form: its Dispose override, the WithEvents
' controls (labels, buttons, picture boxes, a panel, a check box and two horizontal scroll bars)
' and a block of private state fields, many of them fixed-size arrays and vXyz values. The
' constructor builds the controls through InitializeComponent, and Dispose releases the components
' container when the form is disposed.
Imports privaza.m_Common, privaza.m_3DMapJikken, privaza.m_frm0
Imports System.Drawing.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_11Hensei
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose call (disposing True) and only
            ' if it exists; on the finalizer path disposing is False and managed objects are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base Form still releases its handle and child controls even if
            ' disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; each field stays Nothing until
    ''' InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents lAbi2 As System.Windows.Forms.Label
    Friend WithEvents lAbi1 As System.Windows.Forms.Label
    Friend WithEvents lAbi0 As System.Windows.Forms.Label
    Friend WithEvents lpName As System.Windows.Forms.Label
    Friend WithEvents lFPow As System.Windows.Forms.Label
    Friend WithEvents buAtcReset As System.Windows.Forms.Button
    Friend WithEvents buPlu1 As System.Windows.Forms.Button
    Friend WithEvents buPlu0 As System.Windows.Forms.Button
    Friend WithEvents buSID As System.Windows.Forms.Button
    Friend WithEvents iFSpec As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bu9 As System.Windows.Forms.Button
    Friend WithEvents bu8 As System.Windows.Forms.Button
    Friend WithEvents bu7 As System.Windows.Forms.Button
    Friend WithEvents bu6 As System.Windows.Forms.Button
    Friend WithEvents bu5 As System.Windows.Forms.Button
    Friend WithEvents bu14 As System.Windows.Forms.Button
    Friend WithEvents bu13 As System.Windows.Forms.Button
    Friend WithEvents bu12 As System.Windows.Forms.Button
    Friend WithEvents bu11 As System.Windows.Forms.Button
    Friend WithEvents bu10 As System.Windows.Forms.Button
    Friend WithEvents bu17 As System.Windows.Forms.Button
    Friend WithEvents bu16 As System.Windows.Forms.Button
    Friend WithEvents bu15 As System.Windows.Forms.Button
    Friend WithEvents buSide As System.Windows.Forms.Button
    Friend WithEvents panShips As System.Windows.Forms.Panel
    Friend WithEvents buS5 As System.Windows.Forms.Button
    Friend WithEvents buS4 As System.Windows.Forms.Button
    Friend WithEvents buS3 As System.Windows.Forms.Button
    Friend WithEvents buS2 As System.Windows.Forms.Button
    Friend WithEvents buS1 As System.Windows.Forms.Button
    Friend WithEvents buS0 As System.Windows.Forms.Button
    Friend WithEvents iInfo As System.Windows.Forms.PictureBox
    Friend WithEvents lBuS As System.Windows.Forms.Label
    Friend WithEvents chkHelp As System.Windows.Forms.CheckBox
    Friend WithEvents sBar0 As System.Windows.Forms.HScrollBar
    Friend WithEvents sBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Private drFlg As Integer
    ''' <summary>
    ''' VB array bounds give the upper index, so clDr2(1) holds two elements, 0 and 1, each starting
    ''' at its type's default value.
    ''' </summary>
    Private clDr2(1) As m_Common.cDrug
    Private iLine() As System.Windows.Forms.PictureBox
    Private Const jMax As Integer = 19
    Private Const iMax As Integer = 9
    Private Ur As Single
    ''' <summary>
    ''' SelU, SelJS and SelJA start at -1 instead of the default 0, so their initial value can be
    ''' told apart from index 0.
    ''' </summary>
    Private SelU As Integer = -1
    Private SelAtU As Integer
    Private JID As Integer
    ''' <summary>
    ''' JaPos and AtPos each hold ten vXyz entries, indices 0 to 9.
    ''' </summary>
    Private JaPos(9) As m_3DMapJikken.vXyz
    Private AtPos(9) As m_3DMapJikken.vXyz
    Private motoPos As m_3DMapJikken.vXyz
    Private SJMyD(,) As String
    Private SJCnt As Integer
    Private SJCePos As m_3DMapJikken.vXyz
    Private SJCeID As Integer
    Private SJiCnt As Integer
    Private SeliSJ As Integer
    Private SelJS As Integer = -1
    Private SJXYn As m_3DMapJikken.vXyz
    Private SJRC As m_3DMapJikken.vXyz
    Private SJTY As Integer
    Private SJby As Single
    Private SJw As Integer
    Private SJh As Integer
    Private SJw_2 As Integer
    Private AJMyD(,) As String
    Private AJCnt As Integer
    Private AJCePos As m_3DMapJikken.vXyz
    Private AJCeID As Integer
    Private AJiCnt As Integer
    Private SeliAJ As Integer
    Private SelJA As Integer = -1
    Private AJXYn As m_3DMapJikken.vXyz
    Private AJRC As m_3DMapJikken.vXyz
    Private AJTY As Integer
    Private AJby As Single
    Private AJrecutN As Integer
    Private AJw As Integer
    Private AJh As Integer
    Private AJw_2 As Integer
    Private plPos As m_3DMapJikken.vXyz
    Private clDr(1) As m_Common.cDrug
    ''' <summary>
    ''' oBu has 18 slots (0 to 17), and iFa, lNa, lAbi and oBu_S each have six (0 to 5); typed As
    ''' Object, calls on their elements are resolved at run time.
    ''' </summary>
    Private oBu(17) As Object
    Private iFa(5) As Object
    Private lNa(5) As Object
    Private lAbi(5) As Object
    Private FLN As Integer
    ''' <summary>
    ''' Six Integer slots, 0 to 5, all starting at 0.
    ''' </summary>
    Private pr_HaveShips(5) As Integer
    Private oBu_S(5) As Object
    Private subA As Boolean
    Private pr_JShP As m_3DMapJikken.vXyz
    Private pr_sShP As m_3DMapJikken.vXyz
    Private f_11gPos As m_frm0.GradePos
    ''' <summary>
    ''' Long rather than Integer like the selection fields above, and likewise starts at -1.
    ''' </summary>
    Private motoJi As Long = -1
    Private prsBarflg As Boolean
    Private clSide As Integer
    Private clFNo As Integer
    Private clU As Integer
    Private clAtU As Integer
    Private motoU As Integer
    Private motoAtU As Integer
    Private sf As System.Drawing.StringFormat
    Private fnt As System.Drawing.Font
    ''' <summary>
    ''' RectangleF is a structure, so rect starts as an all-zero rectangle, while sf and fnt start
    ''' as Nothing; StringFormat and Font are IDisposable.
    ''' </summary>
    Private rect As System.Drawing.RectangleF
    Private AtcDFlg As Boolean
    Private mSelJS As Long
    Private mSelJA As Long

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, otherwise those fields are
    ''' still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
