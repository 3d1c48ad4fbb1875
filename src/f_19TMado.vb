' Declares the designer half of a Windows Forms window: the controls it holds (picture boxes, sort
' and icon buttons, scroll bars, a combo box, a text box, labels) and the form-level state the
' class works on. Field initializers run when an instance is created, before the constructor body.
' So the icon images are read from disk, and the fixed-size arrays are allocated, before
' InitializeComponent builds the controls. Dispose releases the designer's component container and
' then always hands off to the base form.
Imports System.Drawing.Drawing2D

Imports System.Math
Imports m_3DMapJikken
Imports m_Sys
Imports m_Common
Imports m_us01
Imports m_Bgobj
Imports m_frm19


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still runs its own disposal even if disposing
        ' the component container throws.
        Try
            ' Components are released only when disposing is True; when it is False, managed
            ' objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents means any Handles clauses in the class attach their handlers
    ''' to whatever control InitializeComponent assigns to these fields.
    ''' </summary>
    Friend WithEvents IcBook As System.Windows.Forms.PictureBox
    Friend WithEvents EqBook As System.Windows.Forms.PictureBox
    Friend WithEvents TBook As System.Windows.Forms.PictureBox
    Friend WithEvents cmbT As System.Windows.Forms.ComboBox
    Friend WithEvents buOk As System.Windows.Forms.Button
    Friend WithEvents buSort07 As System.Windows.Forms.Button
    Friend WithEvents buSort08 As System.Windows.Forms.Button
    Friend WithEvents buSort06 As System.Windows.Forms.Button
    Friend WithEvents buSort05 As System.Windows.Forms.Button
    Friend WithEvents buSort04 As System.Windows.Forms.Button
    Friend WithEvents buSort03 As System.Windows.Forms.Button
    Friend WithEvents buSort02 As System.Windows.Forms.Button
    Friend WithEvents buSort01 As System.Windows.Forms.Button
    Friend WithEvents buSort00 As System.Windows.Forms.Button
    Friend WithEvents iMD As System.Windows.Forms.PictureBox
    Friend WithEvents txtKosuu As System.Windows.Forms.TextBox
    Friend WithEvents lMD As System.Windows.Forms.Label
    Friend WithEvents lIc As System.Windows.Forms.Label
    Friend WithEvents lTest As System.Windows.Forms.Label
    Friend WithEvents lTest2 As System.Windows.Forms.Label
    Friend WithEvents LosBook As System.Windows.Forms.PictureBox
    Friend WithEvents buReset As System.Windows.Forms.Button
    Friend WithEvents iFD As System.Windows.Forms.PictureBox
    Friend WithEvents iLD As System.Windows.Forms.PictureBox
    Friend WithEvents buStore As System.Windows.Forms.Button
    Friend WithEvents ltest3 As System.Windows.Forms.Label
    Friend WithEvents iSIc As System.Windows.Forms.PictureBox
    Friend WithEvents buIc00 As System.Windows.Forms.Button
    Friend WithEvents buIc02 As System.Windows.Forms.Button
    Friend WithEvents buIc03 As System.Windows.Forms.Button
    Friend WithEvents buIc01 As System.Windows.Forms.Button
    Friend WithEvents buIcPluMin0 As System.Windows.Forms.Button
    Friend WithEvents buIcPluMin1 As System.Windows.Forms.Button
    Friend WithEvents buIcPluMin2 As System.Windows.Forms.Button
    Friend WithEvents buIcPluMin3 As System.Windows.Forms.Button
    Friend WithEvents sBar As System.Windows.Forms.HScrollBar
    Friend WithEvents vBar As System.Windows.Forms.VScrollBar
    Friend WithEvents lIcCnt As System.Windows.Forms.Label
    Friend WithEvents vLBar As System.Windows.Forms.VScrollBar
    Friend WithEvents lLosCnt As System.Windows.Forms.Label
    Friend WithEvents lIcTestCnt As System.Windows.Forms.Label
    Friend WithEvents chkHelp As System.Windows.Forms.CheckBox
    Friend WithEvents vTBar As System.Windows.Forms.VScrollBar
    Friend WithEvents lName As System.Windows.Forms.Label
    Friend WithEvents ll_Info As System.Windows.Forms.Label

#Region "定数,変数"

    ''' <summary>
    ''' YobunN, YobunT and YobunL are read only once, when the arrays sized by them are created. VB
    ''' array bounds are upper indices, so 2 gives three slots (0 to 2). Changing the field
    ''' afterwards does not resize anything.
    ''' </summary>
    Dim YobunN As Integer = 2 '画像保存用
    Dim SyokiInd As Integer = -2
    Dim BChkP, markP, AtbP, LvP As AngBe
    Dim EqP As AngBe 'zoom

    Dim ChkPG, ChkBPG As PosEn
    Dim LBChkP As AngBe
    Dim ChkLBPG As PosEn
    ''' <summary>
    ''' With YobunN at 2, each of BChkG, markG and LvG has indices 0 through 2.
    ''' </summary>
    Dim BChkG(YobunN), markG(YobunN), LvG(YobunN) As Image

    ''' <summary>
    ''' Image.FromFile resolves the relative path against the process's current directory and throws
    ''' if the file is missing, so constructing the form fails. GDI+ also keeps the file locked
    ''' while the image is alive.
    ''' </summary>
    Dim EqG As Image = Image.FromFile("Icon/icEq0.gif")
    ''' <summary>
    ''' The bounds give a 2 by 6 grid (first index 0 to 1, second 0 to 5). EqCnt below also has two
    ''' entries.
    ''' </summary>
    Dim EqPos(1, 5) As vXyz
    Dim EqCnt(1) As Integer

    Dim SellG As Image = Image.FromFile("Icon/sell.gif")
    Dim SiyouG As Image = Image.FromFile("Icon/siyou.gif")
    Dim EqKaraG As Image = Image.FromFile("Icon/ic900.gif")
    Dim EqBG As Image = Image.FromFile("Icon/eqB.gif")
    Dim icBrankG As Image = Image.FromFile("Icon/icBrank.gif")

    Dim drAll As cDrug
    Dim drIc, drL, drT, drE As Integer
    Dim DrBIc As cDrug
    Dim IcCatei As Integer

    Dim DrImg As Image
    Dim DrImg2 As Image
    ''' <summary>
    ''' This only works because EqBG is initialized on an earlier line, since instance fields
    ''' initialize in declaration order. For a 40-pixel-wide image, eqR is 20.
    ''' </summary>
    Dim eqR As Single = EqBG.Width * 0.5

    Dim drPIc(1) As cDrug
    Dim drPIc_0 As vXyz
    Dim clXY(2) As vXyz
    Dim clNML, DrNML, DrNML2 As Integer
    Dim ColIc() As CateBetuIcon
    Dim drPE(1) As cDrug
    Dim E_clN0, E_clN As Integer
    Dim SelAUI As String
    Dim pr_Ai As Long
    Dim SelIcUI, prIci As String
    Dim RankP As AngBe
    Dim YobunT As Integer = 1
    ''' <summary>
    ''' With YobunT at 1, drPT has two slots, indices 0 and 1; drPL is sized the same way from
    ''' YobunL.
    ''' </summary>
    Dim drPT(YobunT) As cDrug
    Dim drflg As cDrug
    Dim TRowI As Integer
    Dim IcCanvas, EqCanvas As Bitmap
    Dim fnt As Font
    Dim sf As StringFormat
    Dim row As Integer 'i1_sort
    Dim pPos As vXyz
    Dim ti As Integer
    Dim tp, tp2 As vXyz
    Dim rect As RectangleF
    Dim tPos, tPos2, plPos, AtbPos, CPos As vXyz
    Dim d_st1, d_st2 As String

    Dim YobunL As Integer = 1
    Dim drPL(YobunL) As cDrug
    Dim drPL_0 As vXyz
    Dim LRowI, Ici, diI, moI, tlv As Integer
    Dim RevP(50) As vXyz
    Dim RevI As Integer
    Dim pr_NIc(5) As Boolean
    Dim iCanvas As Bitmap
    Dim buSort(7) As Object
    Dim MyD(,) As String
    Dim L_C As vXyz
    Dim L_En, L_Dn, T_En, T_Dn, I_En, I_Dn As PosEn

    Dim buIc(3) As Object
    Dim pr_LosmFlg As Boolean
    Dim pr_IcmFlg As Boolean
    ''' <summary>
    ''' These constants are 0 and 1, exactly the two valid indices of the two-element pr_IconCnt
    ''' array below.
    ''' </summary>
    Const prC_Ic As Integer = 0
    Const prC_Los As Integer = 1

    Dim pr_IconCnt(1) As Long

    Dim EqI As Integer
    Dim pr_KaininUID As Integer = -1

    Dim pr_TmFlg As Boolean
    Dim prvTBarflg As Boolean

    Dim pr_UpI As Long
    Dim buIcJ(3) As Long
    Dim vBarYID As Long
    Dim vBarFlg As Boolean
#End Region

    ''' <summary>
    ''' InitializeComponent creates and lays out the controls declared above; until it returns, the
    ''' WithEvents control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
