' Fills a form that shows icon, loss-icon and equipment books: it builds the multi-line detail
' text for an icon, applies or clears equipment slots on mouse-up, and keeps scroll bars, tab bar
' and combo box in step. Every scroll handler changes a shared offset (IcCatei, each ColIc .ind,
' LRowI), then calls AllClearDr before redrawing its book. Closing by OK or right click stores
' SelAUI for f19_SelSide first. The first Shown event plays tutorial 4 once and marks it seen in
' GC.tFlg(4).
Option Strict Off
Option Explicit On

Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

    Private Function Get_IconInfomation(ByVal pIci As Long, Optional ByVal pSide As Integer = 0, Optional ByVal pFlg As Integer = 0) As String
        Dim sInfo As String
        Dim sName As String
        Dim sBui As String
        Dim sSyu As String
        Dim sSoutyaku As String
        Dim sBaikyaku As String
        Dim sText As String
        Dim sLines As String
        Dim pos As Integer
        Dim lenN As Integer

        ' An index of -1 means no icon, so the function returns Nothing rather than an empty
        ' string.
        If pIci = -1 Then Exit Function

        sInfo = ""
        pos = 1
        lenN = 15
        With IcDat(CInt(pIci))
            sName = reIcInfo_IcD(IcDat(CInt(pIci)), 1)
            sBui = reBuiName(.C_Fit, 0)
            sSyu = retIcYSyuName(pIci, 0)
            sSoutyaku = reSoutyakuKaBui(.B_IM.B_Eq)
            ' The amount is multiplied by 10000 before formatting with "万", so an amount of 3 is
            ' passed on as 30000.
            sBaikyaku = GetYosan(retBaikyakuGaku(pIci) * 10000L, "万", rMoneyTani(pSide, "", 0), False)
            sText = .B_IM.A_text
        End With
        ' The text is cut with Mid into pieces of lenN (15) characters from pos. If pos steps by
        ' 15, a 40-character text gives pieces at 1, 16 and 31, and the last piece holds 10
        ' characters.
        Do While pos <= sText.Length
            stKa(sLines, Mid(sText, pos, lenN) & NL(1))
            sKa(pos, lenN)
        Loop
        ' Only pFlg 0 assembles output; any other value returns an empty string.
        Select Case pFlg
            Case 0
                stKa(sInfo, sName & NL(1))
                stKa(sInfo, sBui & NL(1))
                stKa(sInfo, "【" & sSyu & "】")
                stKa(sInfo, " " & sSoutyaku & NL(1))
                stKa(sInfo, "売却額 " & sBaikyaku & NL(2))
                stKa(sInfo, sLines)
        End Select
        Get_IconInfomation = sInfo
    End Function

    ''' <summary>
    ''' Builds the same layout as Get_IconInfomation for loss icons, but with only the name, sale
    ''' amount and wrapped text.
    ''' </summary>
    Private Function Get_LosIconInfo(ByVal pIci As Long, Optional ByVal pSide As Integer = 0, Optional ByVal pFlg As Integer = 0) As String
        Dim sInfo As String
        Dim sName As String
        Dim sBaikyaku As String
        Dim sText As String
        Dim sLines As String
        Dim pos As Integer
        Dim lenN As Integer

        If pIci = -1 Then Exit Function

        sInfo = ""
        pos = 1
        lenN = 15
        With IcDat(CInt(pIci))
            sName = GetLosIcName(pIci, 0)
            sBaikyaku = GetYosan(retBaikyakuGaku(pIci) * 10000L, "万", rMoneyTani(pSide, "", 0), False)
            sText = .B_IM.A_text
        End With
        Do While pos <= sText.Length
            stKa(sLines, Mid(sText, pos, lenN) & NL(1))
            sKa(pos, lenN)
        Loop
        Select Case pFlg
            Case 0
                stKa(sInfo, sName & NL(1))
                stKa(sInfo, "売却額 " & sBaikyaku & NL(2))
                stKa(sInfo, sLines)
        End Select
        Get_LosIconInfo = sInfo
    End Function

    Private Sub EqBook_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EqBook.MouseUp
        ' A left button equips only when an icon is picked (prIci > -1) and E_clN is a slot from 0
        ' to 5. A right button goes to BetuIkonDokasu instead.
        If e.Button = MouseButtons.Left Then
            If CDbl(prIci) > -1 Then
                Select Case E_clN
                    Case 0 To 5
                    EqI = E_clN
                    EqSet012345()
                        CreateAiIcArray()
                End Select
            Else
            End If
        Else
            If BetuIkonDokasu(SelAUI, E_clN) Then se_Qui("501", 1)
        End If
        ' These steps run for every button and case: the selection is reset and the book is
        ' recalculated and redrawn. Setting prIci back to -1 makes the next mouse-up start with no
        ' icon picked.
        SetSelIc(iSIc, False)
        AMstSaiKeisan(pr_Ai)
        AllClearDr()
        com_DispAll(0)
        drE = 0
        prIci = -1
    End Sub

    Private Sub iBack_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lIc.Left = Me.Width
    End Sub

Private Sub buIc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buIc00.Click, buIc01.Click, buIc02.Click, buIc03.Click
    buIcJump(sender)
End Sub

    Private Sub sBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sBar.ValueChanged
        If Visible = False Then Exit Sub

        If pr_IconCnt(0) = 0 Then Exit Sub
        ' The range passed is two below LBound(IcSor) to five below UBound(IcSor); an IcSor of 0
        ' to 20 gives -2 to 15.
        IcCatei = getMinMax(sBar.Value, LBound(IcSor) - 2, UBound(IcSor) - 5)
        AllClearDr()
        Disp_IcBook()
    End Sub


    Private Sub buOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buOk.Click
        ' OK and a right click both store the selection for the chosen side, then close the form
        ' through Close, so FormClosed saves the icons (Dispose alone does not raise it).
        pub_SelAUID(f19_SelSide) = SelAUI
    Close()
    End Sub

    Private Sub vBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vBar.ValueChanged
        Dim sa As Integer
        If Visible = False Then Exit Sub

        If pr_IconCnt(0) = 0 Then Exit Sub

        ' The bar's last value is kept in vBarYID so only the change is applied; a move from 3 to
        ' 5 gives sa = 2.
        sa = sender.value - vBarYID
        vBarYID = sender.value
        ' The first change after vBarFlg is cleared only records the position and shifts nothing.
        If vBarFlg = False Then
            vBarFlg = True
        Else
            vBarHenka(sa)
        End If
    End Sub
Sub vBarHenka(pHenka As Long)
    If pr_IconCnt(0) = 0 Then Exit Sub
    
    ' Each column offset is moved by the same amount and then limited to -2 through its id length
    ' minus 3. For an id of length 10 that range is -2 to 7.
    For cnt As Integer = 0 To UBound(ColIc)
        With ColIc(cnt)
            sKa(.ind, pHenka)
            rMinMax(.ind, -2, .id.Length - 3)
        End With
    Next
    AllClearDr()
    Disp_IcBook()
End Sub

    Private Sub vBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vBar.Scroll

        Dim ss As Long = 0
        ' Only small increments and decrements shift here; other scroll types leave ss at 0 and
        ' return.
        Select Case e.Type
            Case ScrollEventType.SmallIncrement
                If vBar.Value <= vBar.Maximum Then
                    ss = vBar.SmallChange
                End If
            Case ScrollEventType.SmallDecrement
                If vBar.Value >= vBar.Minimum Then
                    ss = -vBar.SmallChange
                End If
        End Select
        If ss = 0 Then Exit Sub
        vBarHenka(ss)
    End Sub

    Private Sub f_19TMado_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, IcBook.MouseClick, TBook.MouseClick, LosBook.MouseClick, lIcCnt.MouseClick, lLosCnt.MouseClick
        ' A right click on the form, any book or either count label confirms the selection and
        ' closes, just as OK does.
        If e.Button <> MouseButtons.Right Then Exit Sub
        pub_SelAUID(f19_SelSide) = SelAUI
        se_Pyui()
        Close()
    End Sub

Private Sub EqBook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EqBook.Click
End Sub

Private Sub f_19TMado_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The tutorial is shown with pOkID 0 only while its flag is 0, and the flag is then set so
        ' later openings skip it.
        If GC.tFlg(4) = 0 Then f_19Tuto4(0) : GC.tFlg(4) = 1
End Sub
Private Sub chkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHelp.Click
           f_19Tuto4(1)
End Sub
    Private Sub f_19Tuto4(pOkID As Integer)
        ReadtutoRenzokumsg(4000)
        Show_fMsg("", pOkID, 0, -1, 300, "001", 0, "", 1.0F, "")
End Sub

    Private Sub vTBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vTBar.ValueChanged
        If Visible = False Then Exit Sub
        ' prvTBarflg blocks writing back to cmbT, so the bar and combo box do not keep updating
        ' each other.
        If prvTBarflg Then Exit Sub
        cmbT.SelectedIndex = vTBar.Value
    End Sub

    Private Sub vTBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vTBar.Scroll
        If prvTBarflg Then Exit Sub
        cmbT.SelectedIndex = vTBar.Value
    End Sub

    Private Sub TBook_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBook.MouseLeave
        Clear_lNmae()
    End Sub


    Private Sub vLBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vLBar.Scroll
        ' The bar counts rows and LRowI counts items, so with 4 items per row (WH.x) a value of 3
        ' gives 12. The lower limit of -WH.x allows one row before the start.
        LRowI = vLBar.Value * L_Dn.WH.x
        rMinMax(LRowI, -L_Dn.WH.x, reCutN(UBound(LosSor), L_Dn.WH.x, 0) - ((L_Dn.WH.y - 2) * L_Dn.WH.x))
AllClearDr()
Disp_LosBook()
    End Sub
    Private Sub vLBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vLBar.ValueChanged
        ' Unlike the Scroll handler, this sets LRowI without passing it through rMinMax.
        LRowI = vLBar.Value * L_Dn.WH.x
        AllClearDr()
        Disp_LosBook()
    End Sub
End Class
