' Sets up and closes the mech and icon setting window. StartSettei loads slide settings, resets
' state, picks a starting unit ID and fills the mech list and scroll bars before drawing. A user
' close stores the selected ID for the current side, and the closed handler saves and then reloads
' the icon data.
Option Explicit On

Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save first so that ReadIcDat reloads what was just written, and CreateIcDUIArr is rebuilt
    ''' from that reloaded data. AMst holds what the commanders wear and what items changed on them,
    ''' so it is saved too.
    ''' </summary>
    Private Sub f_19TMado_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_Data.Save_IcDat()
        m_Data.Save_ADat()
        m_Data.ReadIcDat()
        m_Data.CreateIcDUIArr()
    End Sub


    Private Sub f_19TMado_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ' Only a user close records SelAUI for the side, so a later StartSettei with an empty
            ' ID reopens on it.
            pub_SelAUID(m_frm19.f19_SelSide) = SelAUI
            Me.Dispose()
        End If
    End Sub


    Public Sub StartSettei(pAUI As String)
        Slide_GRead()
        Set_Slide()
        SetZero()
        ' The ID is taken from the argument first, then from the one stored for the side, then
        ' from GC.PCUID.
        If pAUI = "" Then
            pAUI = pub_SelAUID(m_frm19.f19_SelSide)
            If pAUI = "" Then
                pAUI = m_Common.GC.PCUID
            End If
        End If

        Set_SlideT(pAUI)

        Set_SlideL()

        com_DispAll(0)
    End Sub

    'その国の最初のAUIを見つける
    Private Function GetSideNo0(pSide As Integer) As String
        ' Returns the first A_UniID on the side with B_CanDo 1; with no match the function returns
        ' Nothing.
        For cnt As Integer = 0 To UBound(AMst)
            With AMst(cnt)
                If pSide = .A_Side And .B_CanDo = 1 Then
                    Return .A_UniID
                End If
            End With
        Next
    End Function

    'Icスライド位置の決定
    Private Sub Set_SlideL()
        SetIconCount()
        SetL_TateYokoJunbi()
        LosBookVisiSet()
        SlideL_NumSet()
        vLBar.Minimum = -1
        ' Integer division gives the last row: 25 icons at 5 per row give (24 \ 5) - 1 = 3, so the
        ' bar runs from -1 to 3.
        vLBar.Maximum = CLng((pr_IconCnt(1) - 1) \ L_Dn.WH.x) - 1
    End Sub

    'Mechスライド位置の決定
    Private Sub Set_SlideT(pAUI As String)
        SlideT_NumSet()
        SetT_Lst()
        SelAUI = pAUI
        SetT_RowI(SelAUI)
        vTBar.Maximum = cmbT.Items.Count - 1
    End Sub

    'MechのAUIを見つけスライド位置を設定する
    Private Sub SetT_RowI(pAUI As String)
        Dim w_n As Integer
        ' With no match on row 28, w_n stays 0 and the first entry is selected.
        For w_RowI As Integer = 0 To UBound(MyD, 2)
            If MyD(28, w_RowI) = pAUI Then
                w_n = w_RowI
                Exit For
            End If
        Next
        cmbT.SelectedIndex = w_n
        vTBar.Value = w_n
    End Sub

    'ADIDのTstrにする時に使う
    Private Function fr_AitoN(pAi As Long) As Integer
        AMst = AMst
        ' Returns the DispT index whose n equals pAi, or 0 when none does.
        For w_cntI As Integer = 0 To UBound(DispT)
            If DispT(w_cntI).n = pAi Then
                Return w_cntI
            End If
        Next
    End Function

End Class
