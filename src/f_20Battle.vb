' Declares the fields of a Windows Forms form. These are WithEvents references to its labels,
' picture boxes, panels, buttons and a text box, plus private state that persists between event
' calls. Besides the controls, the fields cover drag positions, camera angles and zoom bounds,
' movement-kind constants, timing counters, a tracking history, and two-element arrays that pair
' up with control pairs such as lName0/lName1. Most fields start at their type defaults, and the
' unsized arrays stay Nothing until assigned. Construction runs the field initialisers, including
' two image loads, then InitializeComponent; Dispose releases the components container before the
' base form.
Imports VB = Microsoft.VisualBasic
Imports System.Array
Imports System.Math

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lFn01 As System.Windows.Forms.Label
    Friend WithEvents iFn01 As System.Windows.Forms.PictureBox
    Friend WithEvents lF0 As System.Windows.Forms.Label
    Friend WithEvents lF1 As System.Windows.Forms.Label
    Friend WithEvents lFn02 As System.Windows.Forms.Label
    Friend WithEvents iFn02 As System.Windows.Forms.PictureBox
    Friend WithEvents iYuui_w As System.Windows.Forms.PictureBox
    Friend WithEvents pFw1 As System.Windows.Forms.Panel
    Friend WithEvents iFB14 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB13 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB12 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB11 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB10 As System.Windows.Forms.PictureBox
    Friend WithEvents pFw0 As System.Windows.Forms.Panel
    Friend WithEvents iFB04 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB03 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB02 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB01 As System.Windows.Forms.PictureBox
    Friend WithEvents iFB00 As System.Windows.Forms.PictureBox
    Friend WithEvents lName1 As System.Windows.Forms.Label
    Friend WithEvents lName0 As System.Windows.Forms.Label
    Friend WithEvents lTime1 As System.Windows.Forms.Label
    Friend WithEvents lTime0 As System.Windows.Forms.Label
    Friend WithEvents iLine As System.Windows.Forms.PictureBox
    Friend WithEvents lCTime As System.Windows.Forms.Label
    Friend WithEvents TimBar As System.Windows.Forms.PictureBox
    Friend WithEvents bu_runaway As System.Windows.Forms.Button
    Friend WithEvents iPin_Com As System.Windows.Forms.PictureBox
    Friend WithEvents buJ As System.Windows.Forms.Button
    Friend WithEvents iJBook As System.Windows.Forms.PictureBox
    Friend WithEvents paJin As System.Windows.Forms.Panel
    Friend WithEvents iJin As System.Windows.Forms.PictureBox
    Friend WithEvents buWarEnd As System.Windows.Forms.Button
    Friend WithEvents jFn0 As System.Windows.Forms.PictureBox
    Friend WithEvents jFn3 As System.Windows.Forms.PictureBox
    Friend WithEvents jFn4 As System.Windows.Forms.PictureBox
    Friend WithEvents jFn2 As System.Windows.Forms.PictureBox
    Friend WithEvents jFn1 As System.Windows.Forms.PictureBox
    Friend WithEvents buAuto As System.Windows.Forms.Button
    Friend WithEvents lSpec As System.Windows.Forms.Label
    Friend WithEvents iBar00 As System.Windows.Forms.PictureBox
    Friend WithEvents lName00 As System.Windows.Forms.Label
    Friend WithEvents txtVic As System.Windows.Forms.TextBox
    Friend WithEvents buSp0 As System.Windows.Forms.Button
    Friend WithEvents buSp3 As System.Windows.Forms.Button
    Friend WithEvents busp2 As System.Windows.Forms.Button
    Friend WithEvents buSp1 As System.Windows.Forms.Button
    Friend WithEvents dWak0 As System.Windows.Forms.Label
    Friend WithEvents dWak1 As System.Windows.Forms.Label
    Friend WithEvents dWak2 As System.Windows.Forms.Label
    Friend WithEvents buNoDispJPa As System.Windows.Forms.Button
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents iFace5 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace4 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace3 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace2 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace1 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace0 As System.Windows.Forms.PictureBox
    Friend WithEvents lpName As System.Windows.Forms.Label
    Friend WithEvents buTuto As System.Windows.Forms.Button
    Friend WithEvents lFleetJ As System.Windows.Forms.Label
    Friend WithEvents iSide As System.Windows.Forms.PictureBox
    Friend WithEvents iInfo As System.Windows.Forms.PictureBox
    Friend WithEvents buMusic As System.Windows.Forms.Button

    Private drFlg As Integer
    ''' <summary>
    ''' An upper bound of 1 gives two slots, 0 and 1, so drPos and clDrP each hold one entry per
    ''' index 0/1 and are never Nothing.
    ''' </summary>
    Private drPos() As m_3DMapJikken.vXyz = New m_3DMapJikken.vXyz(1) {}
    Private clDrP() As m_Common.cDrug = New m_Common.cDrug(1) {}
    Private drPos_0 As m_3DMapJikken.vXyz
    Private jdrFlg As Integer
    Private mGen As m_3DMapJikken.vXyz
    Private mAng As Single
    Private mAng1 As Single
    Private mAng2 As Single
    Private mGen0 As m_3DMapJikken.vXyz
    Private mCAng As Single
    Private disPos As m_3DMapJikken.vXyz
    Private disWH As m_3DMapJikken.vXyz
    Private mLas As m_3DMapJikken.vXyz
    Private mMidd As m_3DMapJikken.vXyz
    Private mdisMidd As m_3DMapJikken.vXyz
    Private mMoveMode As Integer
    Private bAreaWH As m_3DMapJikken.vXyz
    ''' <summary>
    ''' There is no As clause, so under late binding this field is typed Object and holds the String
    ''' "Stop". ZMax, ZMin, iYuui, prIFn, prIFB, prjFn and pr_cnt below are likewise Object.
    ''' </summary>
    Private C_Stop = "Stop" '停止係数確認ボタンテキスト
    Private ZoomSt As Single   'カメラズーム初期状態
    Private ZdrFlg As Integer   'カメラズーム
    Private UV() As m_Common.ObjVec 'マルチ・ユニットシンボル
    Private mTInterval As Integer
    Private tmpU As m_Data.UnitData
    Private tmpF As m_Data.FleetData
    ''' <summary>
    ''' ZMax starts as the Double 1.0 and ZMin as 0.03, both boxed in Object. Any arithmetic or
    ''' comparison with them is resolved at run time.
    ''' </summary>
    Private ZMax = 1.0
    Private ZMin = 0.03
    Private Gby As m_Common.byNum0
    ''' <summary>
    ''' Flr has two Single slots, indices 0 and 1.
    ''' </summary>
    Private Flr(1) As Single '艦隊ランプ
    Private clSide As Integer
    Private clFNo As Integer
    Private clUDi As Integer
    Private clAsi As Integer

#Region "部隊"
    Private clrFno As Integer
    Private clJSide As Integer
    Private clJFNo As Integer
#End Region

    ''' <summary>
    ''' Declared without a size, so CRCnt is Nothing until an array is assigned. Indexing it before
    ''' then throws NullReferenceException.
    ''' </summary>
    Private CRCnt() As Integer  'COM移動回数
    ''' <summary>
    ''' The # suffix makes this a Double constant.
    ''' </summary>
    Const AroBey = 261.0#       '261.0 'mAroRaが388なので flRadgは21.3

    'パラ
    Private paraKyori As Long

    Private VL_beyo As Integer = 1000

    'Move種別定数
    Const C_Kara As Integer = -1  'COM探索の距離計算開始点
    Const C_Genzai As Integer = 0 '現在位置
    ''' <summary>
    ''' Together with C_Kara (-1) and C_Genzai (0), these move kinds run -1 to 3. C_Kara is the only
    ''' negative one.
    ''' </summary>
    Const C_Kouro As Integer = 1
    Const C_Mokuteki As Integer = 2
    Const C_Hougaku As Integer = 3

    'Ｚコントロール 0Center 1Stop 2Go 3Minus
    Private iZoom(1) As PictureBox
    Private iKiri(1) As PictureBox
    ''' <summary>
    ''' The second index runs 0 to 3, matching the 0Center/1Stop/2Go/3Minus list above. With the
    ''' first index 0 or 1, that gives 2 × 4 = 8 label slots.
    ''' </summary>
    Private lZ(1, 3) As Label '0Center
    Private Minby As Single = 0.5

#Region "UCOM関連"
    Private zArrN As Integer = 100

    Private lTDrFlg As Integer = 0
    Private dTime As DateTime
    Private dTimStr As String
    '軌跡
#End Region

#Region "オーバーフロー"
    ''' <summary>
    ''' iYuui is an Object field separate from the iYuui_w PictureBox control.
    ''' </summary>
    Private iYuui
    Private prYuui_wMax As m_frm2.W_Max
#End Region

    '艦隊

#Region "艦隊プロパティ@@@@"

    Private lName(1) As Label
    Private prlF(1) As Label
    ''' <summary>
    ''' The bounds (1, 4) give 2 rows of 5 Object slots, 10 in all, the same shape as prlFn and
    ''' prIFB. There are five per row, as with the iFB00–iFB04 and iFB10–iFB14 controls.
    ''' </summary>
    Private prIFn(1, 4)
    Private prlFn(1, 4) As Label
    Private prPFw(1) As Panel
    Private prIFB(1, 4)

    Private prPFw_wMax As m_frm2.W_Max
    Private prPFn_wMax As m_frm2.W_Max
    Private AnchorD As m_frm2.AnchorData

    ''' <summary>
    ''' Five Object slots, indices 0–4, the same count as the jFn0–jFn4 picture boxes.
    ''' </summary>
    Private prjFn(4)
    Private prSelFn As Integer = 0

#End Region

    ''' <summary>
    ''' The Integer literal -1 is converted, so prM_Sel starts as the String "-1" rather than a
    ''' number.
    ''' </summary>
    Private prM_Sel As String = -1
    Private prSelSide As Integer = -1
    ''' <summary>
    ''' Image.FromFile runs while the form is being constructed, before InitializeComponent. The
    ''' relative path resolves against the process's current directory, and a missing file throws,
    ''' so the form cannot be created. The mG field further down loads "Icon/icm0.gif" the same way,
    ''' since "Icon/icm" &amp; 0 &amp; ".gif" concatenates to that name.
    ''' </summary>
    Private Gchk = Image.FromFile("Gazo/chk000.gif")

    ''' <summary>
    ''' Six slots, indices 0–5, the same count as the iFace0–iFace5 controls.
    ''' </summary>
    Private oFace(5) As PictureBox

#Region "艦隊エリア"
    Private pr_TutoFlg As Boolean

#End Region

    Private Oi As Long
    '艦隊スピード
    Private jby As Single
    Private jmasuWH As Single
    Private jUr As Single
    Private unJby As Single
    Private j_C As m_3DMapJikken.vXyz
    Private j_En As m_Common.PosEn
    Private j_Dn As m_Common.PosEn
    Private j_dID As Integer

    '広域
    Private YobunN As Integer
    ''艦隊
    Private mG = Image.FromFile("Icon/icm" & 0 & ".gif")
    Private pr_ParaPos As m_3DMapJikken.vXyz
    Private pr_DsSide As Integer
    Private pr_DsFno As Integer
    Private byP As Single
    Private byPN As Single
    Private pr_clSide As Integer = 0
    Private pr_clrFno As Integer = 0
    Private mm_clSide As Integer = 0
    Private mm_clrFno As Integer = 0

    '艦隊
    '間接
    Private pr_sby As Single
    Private pr_fby As Single
    Private pr_1_Dfby As Single
    Private pr_haPos As m_3DMapJikken.vXyz
    Private pr_tim As Integer
    Private pr_wFlg As Boolean

    '停止
    Private pr_diPos As m_Common.PosEn
    Private pr_diflg As Boolean
    Private pr_LOutPos As m_Common.PosEn
    Private pr_LInPos As m_Common.PosEn
    Private pr_LMotoby As Single

    '方向
    Private pr_P0 As m_3DMapJikken.vXyz
    Private pr_P1 As m_3DMapJikken.vXyz
    Private pr_PE0 As m_Common.PosEn
    Private pr_PE1 As m_Common.PosEn
    Private pr_si As Integer
    Private pr_Ang As Single
    Private pr_r As Single
    Private pr_by As Single
    Private pr_tP As m_3DMapJikken.vXyz
    Private pr_toukado As Single
    Private prst As Integer
    Private pred As Integer
    Private pr_Mukiby As Single
    Private pr_tBP As m_3DMapJikken.vXyz
    Private prcD_tBP2 As m_3DMapJikken.vXyz

    Private sf As System.Drawing.StringFormat
    Private fnt As System.Drawing.Font
    Private rect As System.Drawing.RectangleF
    Private row As Integer

    Private pPos As m_3DMapJikken.vXyz
    Private ti As Integer
    Private tp As m_3DMapJikken.vXyz
    Private tp2 As m_3DMapJikken.vXyz
    Private tPos As m_3DMapJikken.vXyz
    Private tPos2 As m_3DMapJikken.vXyz
    Private plPos As m_3DMapJikken.vXyz
    Private AtbPos As m_3DMapJikken.vXyz
    Private CPos As m_3DMapJikken.vXyz
    Private SaPos As m_3DMapJikken.vXyz
    Private d_st1 As String
    Private d_st2 As String

    Private tlv As Integer
    Private Ici As Integer
    Private diI As Integer
    Private moI As Integer
    Private pr_cnt = -1
    ''' <summary>
    ''' pr_tims holds two Long values, indices 0 and 1. C_Timdiv is a fixed 5.
    ''' </summary>
    Private pr_tims() As Long = New Long(1) {}
    Private pr_sa As Long
    Private Const C_Timdiv As Integer = 5

    '================= ジャイアント ========================
    '移動終了したらステルス
    'クリックした行先表示、
    '1個表示コロラドの色
    '三個でる 青 赤 黄色
    '制圧完了の表示「エクシード」
    '二付近の味方、敵ユニットが移動中、ジャイアントが移動中　同時に移動中　付近に敵が居たら戦闘
    '戦闘中
    '機能
    'コントロール
    'AIジャイアント（索敵機）コントロール
    Private pr_bjCnt As Integer
    ''' <summary>
    ''' An upper bound of 9 gives ten tracking-history points, indices 0 to 9.
    ''' </summary>
    Private JaPos() As m_3DMapJikken.vXyz = New m_3DMapJikken.vXyz(9) {}   '追跡履歴
    Private jCanvas As Bitmap  '追跡線描画用キャンバス
    Private SelJ As Integer = 0
    Private mSelJ As Integer = 0
    Private SelU As Integer
    Private motoPos As m_3DMapJikken.vXyz
    Private pr_HougakuCnt As Integer
    Private pr_HC_FNo As Integer
    Private pr_TmFlg As Boolean
    Private tMStr As String
    Private pr_mChaseUID As Long '追跡UID
    Private clPos(1) As m_Common.cDrug
    Private n As Integer

    ''' <summary>
    ''' The constructor does nothing but InitializeComponent. Every other field keeps its
    ''' initialiser value or type default.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode marks Dispose as non-user code, so the debugger steps over it by
    ''' default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures MyBase.Dispose runs even if disposing the components container throws.
        Try
            ' When disposing is False, the components container is left untouched. AndAlso also
            ' skips the call when components is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
