' Declares the designer half of a Windows Forms dialog: the constructor builds its controls,
' Dispose releases the designer component container, and the fields hold state in arrays whose
' first dimension has two slots (indices 0 and 1).
Option Explicit On

Imports System
Imports m_Common
Imports m_TeamData
Imports m_Dialog
Imports m_Gra
Imports m_State
Imports m_SpeAbi
Imports m_EffectGra
Imports m_FeatData
Imports m_MGSDataBace
Imports m_frm_tsm
Imports m_ExtraString
Imports m_Machi
Imports m_3DMapJikken
Imports m_Movpic
Imports m_FaceCG
Imports m_frm2


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class f_39Assesse2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), and is
            ' skipped when it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents iFace020 As System.Windows.Forms.PictureBox
    Friend WithEvents iFace010 As System.Windows.Forms.PictureBox
    Friend WithEvents pic0 As System.Windows.Forms.PictureBox
    Friend WithEvents lpName As System.Windows.Forms.Label

    Dim f_3ENFlg As Boolean

    ''' <summary>
    ''' VB array bounds are upper bounds, so iF_B(1) holds two elements.
    ''' </summary>
    Dim iF_B(1) As Object

    ''' <summary>
    ''' Dimensions 0–1, 0–4 and 0–5 give 2 × 5 × 6 = 60 elements.
    ''' </summary>
    Dim iFace(1, 4, 5) As Object

    Dim lName(1) As Label
    Dim lInfo(1) As Label


    Dim prPF(1) As Panel '人枠
    Dim prIF(1) As Object '立ち絵
    Dim prPF_wMax As m_frm2.W_Max '立ち絵幅最大値
    Dim prl(1) As Label '名前
    Dim prIC(1) As Object 'アイコン
    Dim prIC_wMax As m_frm2.W_Max 'アイコン幅最大値
    Dim prlI(1) As Label '信頼度

    ''' <summary>
    ''' Two by two, so four elements.
    ''' </summary>
    Dim FlSide(1, 1) As Object
    Dim f39FlC(1) As Object '今表示しているフォーメーションコードを入れる
    Dim f39AdC(1) As Object '今表示したいフォーメーションコードを入れる

    ''' <summary>
    ''' Same 2 × 5 × 6 shape as iFace, so the two can share indices.
    ''' </summary>
    Dim DivCre(1, 4, 5) As CreUp

    Dim pr_A As m_Common.PosEn
    Dim pr_Ce(1) As m_3DMapJikken.vXyz
    Dim pr_WH As m_3DMapJikken.vXyz
    Dim testPos As m_3DMapJikken.vXyz

    Dim pr_sby As Single 'いでんの基になる値
    Dim pr_fby As Single '最終的な移動の変化値
    Dim pr_1_Dfby As Single '距離の division を入れる変数
    Dim pr_haPos As m_3DMapJikken.vXyz 'はね判定を行った位置
    Dim pr_tim As Integer
    Dim pr_wFlg As Boolean

    Dim pr_diPos As m_Common.PosEn
    Dim pr_diflg As Boolean

    Dim pr_P0 As m_3DMapJikken.vXyz
    Dim pr_P1 As m_3DMapJikken.vXyz
    Dim pr_PE0 As m_Common.PosEn
    Dim pr_PE1 As m_Common.PosEn

    Dim pr_si As Integer

    Dim pr_Ang As Single
    Dim pr_r As Single
    Dim pr_by As Single
    ''' <summary>
    ''' Minby starts at 0.5, while the other Single fields start at 0.
    ''' </summary>
    Dim Minby As Single = 0.5F

    Dim SongaiGaku(1) As Object
    Dim KasanGAku(1) As Object

    Dim pr_EnsyutuEnd As Boolean

    Dim pr_Side As Integer

    ''' <summary>
    ''' Declared without bounds, so ShotUi and TarUi stay Nothing until ReDim'd or assigned.
    ''' </summary>
    Dim ShotUi() As Object
    Dim TarUi() As Long

End Class
