' Handles the mouse on a scrolling grid of consumable icons (LosBook), an equipment panel (EqBook)
' and a set of sort and jump buttons. Chk_Now_LosBook is the shared hit test: it writes the cell
' in clXY(1), a hit code in clNML and an icon index in pr_UpI, and LosBook_MouseMove reads them
' right after calling it. Drag state (drL, DrNML, drPL, prIci) is written by the move and up
' handlers and cleared at the end of MouseUp. pr_IcmFlg makes MouseMove return early while MouseUp
' animates the list. Sorting fills TSor, and DispT is built from it with a wrapped entry at each
' end.
Option Strict Off
Option Explicit On

Imports privaza.m_Common
Imports privaza.m_Math
Imports privaza.m_Utility
Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hit-tests a pointer position and sets clNML: 0 near a cell centre, 2 on that cell's sell
    ''' button, 3 on TBook, 4 to 9 on an equipment slot, 10 on IcBook, and -1 for no hit. The
    ''' outside targets are tested only when DrNML is 0, and in that case later tests overwrite
    ''' earlier ones.
    ''' </summary>
    Private Sub Chk_Now_LosBook(pDrP As m_Common.cDrug)
        Dim rIc, rT As Integer
        Dim TF As Boolean
        Dim x, x2, vcen, vLD As m_3DMapJikken.vXyz
        Dim vLos As m_Common.PosEn
        ' Integer division turns the offset from the grid origin into a column and row, so with a
        ' cell width of 40 an offset of 95 gives column 2.
        clXY(1).x = (pDrP.Pos.x - L_En.LT.x) \ L_En.WH.x
        clXY(1).y = (pDrP.Pos.y - L_En.LT.y) \ L_En.WH.y
        clNML = -1
        If m_Common.fAreaInPos(pDrP.Pos, LosBook) Then
            ' Row-major index into LosSor, with one extra row of L_Dn.WH.x added because LRowI can
            ' go as low as -L_Dn.WH.x. With 5 columns, LRowI 10 and cell (2,1), this gives
            ' 10+5+5+2=22.
            rIc = LRowI + L_Dn.WH.x + clXY(1).y * L_Dn.WH.x + clXY(1).x
            If 0 <= rIc AndAlso rIc <= UBound(LosSor) Then
                rT = LosSor(rIc).n
                ' Sold (D_Baikyaku) or used (D_SiyouZumi) icons give no hit.
                If m_Data.IcDat(rT).D_Baikyaku = False And m_Data.IcDat(rT).D_SiyouZumi = False Then
                    TF = True
                    vcen.x = L_En.LT.x + L_En.WH.x * clXY(1).x + L_En.Ce.x
                    vcen.y = L_En.LT.y + L_En.WH.y * clXY(1).y + L_En.Ce.y
                    If m_frm0.rePosTrue(pDrP.Pos, vcen, EqP.bey) Then
                        clNML = 0
                    End If
                    ' The sell button's rectangle is placed relative to the cell centre: right of
                    ' centre by 0.4 of a cell width and up by a third of iLD's height, each
                    ' shifted back by half the button size so that the point becomes its centre. A
                    ' hit here overrides clNML 0.
                    vLos = ChkLBPG
                    vLD.x = L_En.WH.x * 0.4 - (vLos.WH.x * 0.5)
                    vLD.y = -iLD.Height * 0.33333 - (vLos.WH.y * 0.5)
                    vLos.LT = m_Common.fKaPos(vcen, vLD, 1)
                    If m_Common.PosInPosEn(vLos, pDrP.Pos) Then
                        clNML = 2
                    End If
                Else
                    If DrNML <> 0 Then DrNML = -1
                End If
            Else
                If DrNML <> 0 Then DrNML = -1
            End If
        Else
            If DrNML = 0 Then
                ' Moves the point into the other control's coordinates through the difference
                ' between their Left and Top, because the pointer was captured relative to
                ' LosBook.
                vcen.x = pDrP.Pos.x - (TBook.Left - LosBook.Left)
                vcen.y = pDrP.Pos.y - (TBook.Top - LosBook.Top)
                If m_Common.fAreaInPos(vcen, TBook) Then
                    clNML = 3
                End If
                vcen.x = pDrP.Pos.x - (EqBook.Left - LosBook.Left)
                vcen.y = pDrP.Pos.y - (EqBook.Top - LosBook.Top)
                Dim ix As Integer
                For ix = 0 To UBound(EqPos, 2)
                    ' Each slot is a circle, and when circles overlap the highest slot index wins
                    ' because the loop keeps overwriting clNML.
                    If m_Utility.CircleColli_Pos(vcen, 0, EqPos(0, ix), EqPos(0, ix).r) Then
                        clNML = 4 + ix
                    End If
                Next

                x2.x = pDrP.Pos.x - (IcBook.Left - LosBook.Left)
                x2.y = pDrP.Pos.y - (IcBook.Top - LosBook.Top)
                If m_Common.fAreaInPos(x2, IcBook) Then
                    clNML = 10
                End If
                pr_UpI = -1
                Select Case clNML
                    Case 4 To 9 'Ａ直　A0直　旗艦　オプション①①　オプション②②
                        ' Slot hits use the UID that AMst(pr_Ai) holds in that slot, and pr_UpI
                        ' stays -1 when the UID does not resolve.
                        Dim ux As String = AMst(pr_Ai).iconD(0).IcUID(clNML - 4)
                        Dim ucn As Long = rIcUIDtoIci(ux)
                        If ucn > -1 Then pr_UpI = ucn
                    Case 10
                        ' This exit also skips the debug text update at the end of the method.
                        If pr_IconCnt(0) = 0 Then Exit Sub
                        ' Adding YobunN cells before the truncating division and subtracting them
                        ' after makes negative offsets round down. With W=40 and YobunN=2, an
                        ' offset of -10 gives (70\40)-2 = -1, where plain -10\40 would give 0.
                        x.x = (x2.x - I_En.LT.x + YobunN * I_En.WH.x) \ I_En.WH.x - YobunN
                        x.y = (x2.y - I_En.LT.y + YobunN * I_En.WH.y) \ I_En.WH.y - YobunN

                        Dim ixI As Integer = IcCatei + YobunN + x.x
                        If ixI > -1 And ixI < ColIc.Length Then
                            Dim ixC As Integer = ColIc(IcSor(ixI).n).ind + YobunN + x.y
                            If ixC > -1 And ixC < ColIc(IcSor(ixI).n).id.Length Then
                                vcen.x = I_En.LT.x + I_En.WH.x * x.x + I_En.Ce.x
                                vcen.y = I_En.LT.y + I_En.WH.y * x.y + I_En.Ce.y
                                If m_frm0.rePosTrue(x2, vcen, EqP.bey) Then
                                    rT = ColIc(IcSor(ixI).n).id(ixC).n
                                    If rT > -1 Then
                                        If m_Data.IcDat(rT).D_Baikyaku = False And m_Data.IcDat(rT).D_SiyouZumi = False Then
                                            pr_UpI = rT
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
            End If
        End If
        ' Debug readout of the hit-test state, rebuilt on every call.
        Dim bs As String = "消費イコン" & NL(1)
        sKa(bs, "x:" & clXY(0).x & " y:" & clXY(0).y & NL(1))
        sKa(bs, "x1:" & clXY(1).x & " y1:" & LRowI & NL(1))
        sKa(bs, "ci:" & rIc & "tf:" & TF & NL(1))
        sKa(bs, "yobunL:" & YobunL & NL(1))
        sKa(bs, "clNML:" & clNML & NL(1))
        sKa(bs, "drNML:" & DrNML & NL(1))
        sKa(bs, "tposx:" & vcen.x & " y:" & vcen.y & NL(1))
        sKa(bs, "Upi:" & pr_UpI & NL(1))
        sKa(bs, "LRowI:" & LRowI & NL(1))
        ll_Info.Text = bs
        lTest2.Text = ""
    End Sub

    Private Sub LosBook_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles LosBook.MouseMove
        ' IconExZeroExit(1) returning True skips all handling.
        If IconExZeroExit(1) = False Then

            ' Throttled by reTiming(5). pr_IcmFlg stops this from running while MouseUp steps the
            ' list animation.
            If reTiming(5) Or pr_IcmFlg Then Exit Sub
            m_Common.SetClDr(drPL(1), e)
            Dim pIconX_Pos As m_3DMapJikken.vXyz = m_Common.fKaPos(drPL(1).Pos, drPL(0).Pos, -1)
            Chk_Now_LosBook(drPL(1))
            Dim cMsg, cMsg2 As String
            cMsg = ""
            cMsg2 = ""
            ' Start index of the last full row. With UBound 49 and 5 columns this is (9-1)*5 = 40,
            ' and it is the upper clamp for LRowI while dragging.
            Dim LMax As Integer = (UBound(LosSor) \ L_Dn.WH.x - 1) * L_Dn.WH.x
            If drL = 1 Then '--ドラグ中--
                DrSetIc(e, LosBook)
                ' A negative DrNML means the list itself is being dragged. Once the vertical
                ' travel exceeds one cell height, the list scrolls one row against the drag
                ' direction, and the drag origin is reset so the next row needs another full cell
                ' of travel.
                If DrNML < 0 Then
                    If Math.Abs(pIconX_Pos.y) > L_En.WH.y Then
                        sKa(LRowI, -Math.Sign(pIconX_Pos.y) * L_Dn.WH.x)
                        rMinMax(LRowI, -L_Dn.WH.x, LMax)
                        drPL(0).Pos.y = drPL(1).Pos.y
                    End If
                    ' Setting Left to the form width moves the tooltip label off the visible area.
                    If lIc.Left < Me.Width Then lIc.Left = Me.Width
                    Disp_LosBook()
                Else
                    If prIci = -1 Then Exit Sub
                    If (m_Data.IcDat(prIci).D_Baikyaku = False And m_Data.IcDat(prIci).D_SiyouZumi = False) And DrNML = 0 Then
                        SetSelIc(iSIc, True)
                    End If
                End If
                If lIc.Left < Me.Width Then lIc.Left = Me.Width
                sKa(cMsg, "LosI" & LRowI & NL(1))
                lTest2.Text = cMsg
            Else
                cMsg = ""
                lIc.AutoSize = True

                ' With no drag in progress, the tooltip text depends on the hit code from
                ' Chk_Now_LosBook. The checkbox hint for code 1 is blanked once the icon's e_chkM
                ' is set.
                If clNML = 0 Then
                    If retXYtoIci(prIci) Then
                        With m_Data.IcDat(prIci)
                            cMsg = Get_LosIconInfo(prIci, GC.PSide, 0)
                            lIc.Text = cMsg
                        End With
                    End If
                ElseIf clNML = 1 Then
                    cMsg = "まとめて売却したいイコンはここをチェックします。"
                    If prIci > -1 Then
                        If m_Data.IcDat(prIci).e_chkM Then cMsg = ""
                    End If
                ElseIf clNML = 2 Then
                    cMsg = "イコンを売却します。"
                End If
                Select Case clNML
                    Case 0 To 2
                        lIc.Text = cMsg
                        Dim pv0 As m_3DMapJikken.vXyz
                        ' The tooltip sits above LosBook, aligned with the hovered column's
                        ' centre, is moved to x=3 when that would be negative, and is then kept
                        ' inside the form by ObjInArea.
                        pv0.x = L_En.LT.x + L_En.WH.x * clXY(1).x + LosBook.Left + L_En.Ce.x
                        If pv0.x < 0 Then pv0.x = 3
                        pv0.y = LosBook.Top - lIc.Height
                        SetObjPos(lIc, pv0, dPos)
                        m_Common.ObjInArea(lIc, Me, 3, 3)
                    Case Else
                        If lIc.Left < Me.Width Then lIc.Left = Me.Width
                End Select
            End If
        End If
    End Sub

    Private Sub LosBook_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles LosBook.MouseUp
        If IconExZeroExit(1) = False Then
            ' The release animation takes div steps, and each step moves the list by a tenth of
            ' the leftover offset.
            Dim div As Integer = 10
            Dim px As m_3DMapJikken.vXyz
            If drL = 1 Then
                drL = 0
                If DrNML < 0 Then
                    Dim iKaji As m_3DMapJikken.vXyz
                    iKaji = m_Common.fKaPos(drPL(0).Pos, drPL(1).Pos, -1)
                    ' When the drag passed more than half a cell on an axis, px records a one-cell
                    ' snap in that direction and one cell is taken off the offset, so that only
                    ' the residual is animated.
                    If Math.Abs(iKaji.x) > L_En.WH.x / 2 Then
                        px.x = Math.Sign(iKaji.x)
                    End If
                    If Math.Abs(iKaji.y) > L_En.WH.y / 2 Then
                        px.y = Math.Sign(iKaji.y)
                    End If
                    iKaji.y = px.y * -L_En.WH.y + iKaji.y
                    iKaji.x = px.x * -L_En.WH.x + iKaji.x
                    iKaji = m_Common.fJoPos(iKaji, 1 / div)
                    ' Blocks MouseMove until the animation loop below has finished.
                    pr_IcmFlg = True
                    If m_frm1.chkMove(drPL, 5, 300) = False Then
                        se_Qui("402", 1)
                        For r As Integer = 1 To div - 1
                            m_Common.sKaPos(drPL(1).Pos, iKaji, 1)
                            Disp_LosBook()
                            Wait(0.002)
                        Next
                    End If
                    pr_IcmFlg = False
                    ' The scroll is then committed by px.y rows and clamped between -L_Dn.WH.x and
                    ' the start of the last window that still fits, which is L_Dn.WH.y-2 rows
                    ' before the end.
                    If L_C.y <> 0 Then
                        sKa(LRowI, px.y * L_Dn.WH.x)
                        Dim xMax As Object = reCutN(UBound(LosSor), L_Dn.WH.x, 0) - ((L_Dn.WH.y - 2) * L_Dn.WH.x)
                        rMinMax(LRowI, -L_Dn.WH.x, xMax)
                    End If
                Else
                    ' Releasing a dragged selected icon here releases it from the list and hides
                    ' the selection image.
                    If DrNML = 0 Then '選択中のイコンをドラックした時は、外し
                        If iSIc.Visible Then
                            RereaseLos()
                            SetSelIc(iSIc, False)
                        End If
                    ElseIf DrNML = 1 Then

                    ElseIf DrNML = 2 Then
                        retXYtoIci(prIci)
                        ' Each early exit in the sell branch also skips AllClearDr, the redraw and
                        ' the reset of DrNML and SelIcUI below.
                        If prIci = -1 Then Exit Sub
                        With m_Data.IcDat(prIci)
                            If .D_Baikyaku = True Or .D_SiyouZumi = True Then
                                Exit Sub
                            End If
                        End With
                        If m_frm1.chkMove(drPL, 5, 300) = False Then
                            Exit Sub
                        End If
                        SetSelIc(iSIc, False)
                        d_st1 = "消費イコン " & GetLosIcName(prIci, 0)
                        sKa(d_st1, "を売却します。" & NL(2))
                        With m_Data.IcDat(prIci)
                            ' retBaikyakuGaku is multiplied by 10000 and shown with the unit "万".
                            ' On confirmation the same amount is added to GC.A_Yosan, the icon is
                            ' marked sold and ChkHazusuEq is called with SelIcUI.
                            Dim GakuGen As Long = retBaikyakuGaku(prIci) * 10000
                            sKa(d_st1, "売却額は " & GetYosan(GakuGen, "万", rMoneyTani(GC.PSide, "", 1), True) & "になります。" & NL(1))
                            sKa(d_st1, "売却してよろしいですか？" & NL(1))
                            Show_fMsg(d_st1, 1, 1, -1, -1, "001", 0, "", 1, "")
                            If fMsgP.rOkFlg = 1 Then
                                se_Charin() : .D_Baikyaku = True : ChkHazusuEq(SelIcUI) : sKa(GC.A_Yosan, GakuGen)
                            Else
                            End If
                        End With
                    End If
                End If
                AllClearDr()
                Disp_LosBook()
            End If
            ' Always resets the drag mode and the selected UID once handling runs, whether or not
            ' a drag was active.
            drL = 0 : DrNML = -1
            SelIcUI = -1
        End If
    End Sub

    Private Sub buSort_Click(sender As System.Object, e As System.EventArgs) Handles buSort00.Click, _
    buSort01.Click, buSort02.Click, buSort03.Click, buSort04.Click, buSort05.Click, buSort06.Click, buSort07.Click
        sortBuSort_bef(sender)
    End Sub

    Public Sub sortBuSort_bef(ByRef sender As Object)
        ' The column id comes from the last two characters of the button name, so buSort03 gives
        ' 3. The Tag holds the sort direction to use next.
        Dim soID As Integer = fRight(sender.name, 2)
        Dim TagS As Boolean = sender.tag
        sortBuSort(soID, TagS)
    End Sub

    Private Sub sortBuSort(pSoID As Integer, pTag As Boolean)
        Dim TagS As Boolean = pTag
        AllClearDr()
        Dim SoID As Integer = pSoID
        ' The name column (0) is sorted in the opposite direction to the other columns for the
        ' same Tag. The flip is undone after sorting, so the button state stays consistent.
        If SoID = 0 Then TagS = Not (TagS)
        Dim t As Integer
        For t = 0 To UBound(TSor)
            With AMst(TSor(t).n)
                Dim tdis As Object = ""

                Select Case SoID
                    Case 0
                        tdis = .A_Name(1)
                    Case 1
                        tdis = .C_Credit(1)
                    Case 2
                        tdis = .B_Com(2)
                    Case 3
                        tdis = .B_Man(2)
                    Case 4
                        tdis = .B_Int(2)
                    Case 5
                        tdis = .B_Mob(2)
                    Case 6
                        tdis = .B_Att(2)
                    Case 7
                        tdis = .B_Def(2)
                End Select
                ' Each entry's sort key is written into TSor before the sort. Entries from the
                ' second index of the stat arrays are used, except A_Name(1) and C_Credit(1).
                TSor(t).Value = tdis
            End With
        Next


        RndQuickSort(TSor, LBound(TSor), UBound(TSor), TagS)


        If SoID = 0 Then TagS = Not (TagS)
        Dim c As Integer
        For c = 0 To UBound(buSort)
            buSort(c).backcolor = AColor(2)
            buSort(c).tag = TagS
        Next
        ' Every button is reset to the neutral colour. The active one is coloured by direction and
        ' its Tag is inverted, so clicking it again reverses the order.
        buSort(SoID).BackColor = IIf(TagS, AColor(1), AColor(0))
        buSort(SoID).tag = Not TagS
        ' DispT wraps the sorted list: the last item is placed first and the first item last.
        ' Sorted a,b,c becomes c,a,b,c,a, which gives scrolling a neighbour at each end.
        ReDim DispT(UBound(TSor) + 2)
        DispT(0) = TSor(UBound(TSor))
        DispT(UBound(DispT)) = TSor(0)

        For s As Integer = 0 To UBound(TSor)
            DispT(s + 1) = TSor(s)
        Next
        SetT_Lst()
        cmbT.SelectedIndex = 0
    End Sub

    Public Sub buIcJump(sender As Object)
        If pr_IconCnt(0) = 0 Then
            Exit Sub
        End If
        Dim dno As String
        ' The button's last name character chooses a category threshold: 0 gives 1001, 1 gives
        ' 1007, 2 gives 2001 and 3 gives 3001.
        Select Case CInt(fRight(sender.name, 1))
            Case 0
                dno = 1001
            Case 1
                dno = 1007
            Case 2
                dno = 2001
            Case 3
                dno = 3001
        End Select

        Dim ic As Integer
        For ic = 0 To UBound(IcSor)
            With m_Data.IcDat(ColIc(IcSor(ic).n).id(0).n)
                ' The key joins A_YID with A_SyuID formatted by RetStr0 to three characters, so
                ' YID 2 with SyuID 1 compares as 2001. The list jumps to the first column whose
                ' first icon reaches the threshold, starting two columns earlier.
                If CInt(.B_IM.A_YID & RetStr0(.B_IM.A_SyuID, 3)) >= CInt(dno) Then
                    IcCatei = ic - 2
                    Exit For
                End If
            End With
        Next
        ' Clamped to the scroll bar's range. When no column matches, the current IcCatei is
        ' clamped and reapplied unchanged.
        rMinMax(IcCatei, sBar.Minimum, sBar.Maximum)
        sBar.Value = IcCatei
    End Sub
    Private Sub EqBook_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles EqBook.MouseDown
        m_Common.SetClDr(drPE(0), e)
        Chk_Now_EqBook(drPE(0))
        ' E_clN is the slot hit by Chk_Now_EqBook, and -1 means none. The slot's icon is looked up
        ' through AMst(pr_Ai).
        If E_clN <> -1 Then
            E_clN0 = E_clN
            drE = 1
            prIci = -1
            SelIcUI = AMst(pr_Ai).iconD(0).IcUID(E_clN0)
            prIci = rIcUIDtoIci(SelIcUI)
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                If prIci > -1 Then
                    DrSetIc(e, EqBook)
                    Disp_iSIc()
                    SetSelIc(iSIc, True)
                End If
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                If prIci > -1 Then
                    With m_Data.IcDat(prIci)

                        ' A right click loads the drag images. For icon types 3 and 4 a flag image
                        ' is chosen, offset by the player side.
                        DrImg = GIcon(.B_IM.A_YID).img(.B_IM.A_SyuID)
                        Select Case .B_IM.A_YID
                            Case 3, 4 : DrImg2 = GFlag(.B_IM.A_YID - 3 + GC.PSide, .B_IM.A_SyuID)
                            Case Else : DrImg2 = icBrankG
                        End Select

                    End With
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        DrSetIc(e, EqBook)
                        iSIc.Image = DrImg
                        SetSelIc(iSIc, True)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub EqBook_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles EqBook.MouseMove
        m_Common.SetClDr(drPE(1), e)
        ' While no slot drag is active, prIci is cleared so that hovering never moves the drag
        ' image.
        If drE = 0 Then prIci = -1
        Chk_Now_EqBook(drPE(1))
        If prIci > -1 Then
            DrSetIc(e, EqBook)
            SetSelIc(iSIc, True)
        End If
        ' While not dragging, the hovered slot's info is shown. Here the slot's owner is resolved
        ' from SelAUI, while MouseDown uses pr_Ai.
        If drE = 0 And E_clN > -1 Then
            Dim ix As Long = rAUIDtoAi(SelAUI)
            If ix > -1 Then
                Dim ii As Long = rIcUIDtoIci(AMst(ix).iconD(0).IcUID(E_clN))
                If ii > -1 Then
                    Dim txt As String
                    With m_Data.IcDat(ii)
                        txt = Get_IconInfomation(ii, GC.PSide, 0)
                        lIc.Text = txt
                        HaichiYosumi(lIc, EqBook, 13, 0, 0)
                    End With
                Else
                    If lIc.Left < Me.Width Then lIc.Left = Me.Width
                End If
            End If
        End If
    End Sub

End Class
