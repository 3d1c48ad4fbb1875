' Groups the item list into a catalogue and draws the form's equipment, icon, consumable and
' commander views onto bitmaps. SetTateYokoJunbi and SetTateYokoJunbi_2 group IcDat entries by
' category and kind into ColIc, order each group's members and then the groups themselves through
' IcSor, and size the scroll bars from the result. Disp_IcBook reads ColIc and IcSor through
' IcCatei and each group's ind to lay out its grid. SetEqArea computes the slot positions in EqPos
' that DispEqSpace and Disp_EqBook draw on. The drawing routines share the form-level g, tPos,
' tPos2 and Ici fields, and Disp_IcCell relies on its caller having set g.
Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form


    '土地建物【始】
    Public Sub SetTateYokoJunbi()
        Dim ncnt As Long

        ' tmpVS holds one key per group found so far, the category A_YID followed by the kind
        ' A_SyuID; it starts with item 0's key so that group 0 exists before the scan.
        Dim tmpVS() As String = {IcDat(0).B_IM.A_YID & IcDat(0).B_IM.A_SyuID}

        If tmpVS(0) = "" Then Exit Sub

        ' xx is 0 here; it is the index of the newest group and is advanced each time an unseen
        ' key turns up.
        Dim xx As Integer = UBound(tmpVS)
        ReDim ColIc(xx)
        ColIc(xx).Initialize(0)
        ColIc(xx).ind = SyokiInd
        ColIc(xx).id(0).n = 0
        ' Item 0 is placed as group 0's first member before the scan, valued by its level string,
        ' which is what each group is sorted on later.
        tlv = reIcitoLv(0)
        ColIc(xx).id(0).Value = RetStr0(tlv, 2)

        Dim aIc As Integer

        Dim ja As String
        Dim th As Long
        ja = IcDat(0).B_IM.A_YID & IcDat(0).B_IM.A_SyuID
        ColIc(xx).id(0).Value = ja
        ' Category aIc is left out of the grid (4 normally, 3 when PSide is 1), as is every
        ' category above 4.
        aIc = 4
        If m_Common.GC.PSide = 1 Then
            aIc = 3
        End If
        For i As Integer = 0 To UBound(IcDat)
            Dim flg As Boolean = True
            ja = IcDat(i).B_IM.A_YID & IcDat(i).B_IM.A_SyuID

            If IcDat(i).B_IM.A_YID > 4 Then
                flg = False
            ElseIf IcDat(i).B_IM.A_YID = aIc Then
                flg = False
            Else
                For j As Integer = 0 To UBound(tmpVS)
                    If ja = tmpVS(j) Then
                        ' For item 0, th is 0, so the slot seeded above is rewritten rather than
                        ' duplicated; any later member goes one past the current last index, so
                        ' Initialize(th) must make index th available.
                        th = If(i = 0, 0, UBound(ColIc(j).id) + 1)
                        ColIc(j).Initialize(th)
                        ColIc(j).ind = SyokiInd
                        ColIc(j).id(th).n = i
                        tlv = reIcitoLv(i)
                        ColIc(j).id(th).Value = RetStr0(tlv, 2)
                        th = UBound(ColIc(j).id) + 1
                        flg = False
                    End If
                Next
            End If

            ' flg is still True only for an item in an allowed category whose key is not yet in
            ' tmpVS, so it opens a new group with itself as first member.
            If flg Then
                ' xx is advanced before both arrays are grown, keeping tmpVS(j) the key of
                ' ColIc(j).
                sKa(xx, 1)
                ReDim Preserve tmpVS(xx)
                tmpVS(xx) = ja
                ReDim Preserve ColIc(xx)
                th = 0
                ColIc(xx).Initialize(th)
                ColIc(xx).id(th).n = i
                ColIc(xx).ind = SyokiInd
                tlv = reIcitoLv(i)
                ColIc(xx).id(th).Value = RetStr0(tlv, 2)
            End If
        Next
        For j As Integer = 0 To UBound(ColIc)

            ' Sorts the members of every group by their level string.
            RndQuickSort(ColIc(j).id, LBound(ColIc(j).id), UBound(ColIc(j).id), False)
        Next
        Dim nv As String

        nv = ""
        ' The listing starts at index 1, so item 0 never appears in lTest.
        For i As Integer = 1 To UBound(IcDat)
            sKa(nv, i & " " & IcDat(i).B_IM.A_Name & NL(1))

        Next
        lTest.Text = nv


        ' IcSor gets one entry per group; n keeps the group's index, so sorting IcSor reorders the
        ' groups without moving ColIc. Its key comes from the group's first member after the
        ' member sort.
        ReDim IcSor(UBound(ColIc))

        For i As Integer = 0 To UBound(IcSor)
            Dim c1 As Integer = ColIc(i).id(0).n
            IcSor(i).n = i
            IcSor(i).Value = IcDat(c1).B_IM.A_YID & RetStr0(IcDat(c1).B_IM.A_SyuID, 2)
        Next
        RndQuickSort(IcSor, LBound(IcSor), UBound(IcSor), True)


        ncnt = 0
        nv = ""
        Dim ic3 As Integer


        ' Lists the groups in sorted order as key, first member's name and member indices, while
        ' ncnt tracks the size of the largest group.
        For j As Integer = 0 To UBound(IcSor)
            Dim tv1 As String
            Dim uva As String
            ic3 = IcSor(j).n
            tv1 = IcDat(ColIc(ic3).id(0).n).B_IM.A_Name
            uva = IcDat(ColIc(ic3).id(0).n).B_IM.A_YID & IcDat(ColIc(ic3).id(0).n).B_IM.A_SyuID
            sKa(nv, uva & " " & tv1 & " ")

            For hs As Integer = 0 To UBound(ColIc(ic3).id)
                sKa(nv, ColIc(ic3).id(hs).n & ",")
            Next
            sKa(nv, NL(1))
            If ColIc(ic3).id.Length > ncnt Then
                ncnt = ColIc(ic3).id.Length
            End If
        Next
        lTest2.Text = nv
        buIcJump(buIc00)

        ' The horizontal bar tops out at the group count minus 3 and the vertical bar at the
        ' largest group size minus 2; for 10 groups with at most 6 members that is 7 and 4.
        sBar.Maximum = UBound(IcSor) - 2
        vBar.Maximum = ncnt - 2
        vBarYID = -2

    End Sub
    '土地建物【終】




    '土地建物【始】
    Public Sub SetTateYokoJunbi_2()

        ' Each tValue entry pairs a distinct key with a tally that ends one below its item count,
        ' because a new entry starts at 0 and only repeats add to it; a key held by 3 items ends
        ' at 2, the highest index Initialize is given for that group.
        Dim tValue(0) As sArray
        Dim tInd As Integer = -1
        For i As Integer = 0 To UBound(IcDat)
            Dim ja As String
            ja = IcDat(i).B_IM.A_YID & IcDat(i).B_IM.A_SyuID
            ' The first pass collects the distinct keys for categories below 5, except the one left
            ' out of the grid, and keeps a running tally for each one. tInd starts at -1 so the
            ' first new key overwrites the blank entry at index 0.
            If IcDat(i).B_IM.A_YID < 5 AndAlso IcDat(i).B_IM.A_YID <> If(m_Common.GC.PSide = 1, 3, 4) Then
                ' ate records whether the key was already in tValue.
                Dim ate As Integer = 0
                For j As Integer = 0 To UBound(tValue)
                    If tValue(j).Value = ja Then
                        sKa(ate, 1)
                        sKa(tValue(j).n, 1)
                        Exit For
                    End If
                Next
                If ate = 0 Then
                    sKa(tInd, 1)
                    ReDim Preserve tValue(tInd)
                    tValue(tInd).Value = ja

                End If
            End If
        Next
        ' The blank entry at index 0 is still there only when no item had a grouped category.
        If tValue(0).Value = "" Then ReDim ColIc(-1) : ReDim IcSor(-1) : Exit Sub


        Dim xx As Integer = UBound(tValue)
        Dim xi As Integer
        ReDim ColIc(xx)
        ' Sizes each group from its tally, then resets the tally to 0 so it serves as that group's
        ' write cursor in the second pass.
        For i As Integer = 0 To UBound(tValue)
            ColIc(i).Initialize(tValue(i).n)
            tValue(i).n = 0
        Next
        Dim aIc As Integer = 4
        If m_Common.GC.PSide = 1 Then
            aIc = 3
        End If

        ' The second pass applies the same filter as the first, so every key it searches for is
        ' present in tValue and xi is set by the search.
        For i As Integer = 0 To UBound(IcDat)
            Dim flg As Boolean = True
            Dim ja As String
            ja = IcDat(i).B_IM.A_YID & IcDat(i).B_IM.A_SyuID

            If IcDat(i).B_IM.A_YID > 4 Then
                flg = False
            ElseIf IcDat(i).B_IM.A_YID = aIc Then
                flg = False
            Else
                For j As Integer = 0 To UBound(tValue)
                    If tValue(j).Value = ja Then
                        xi = j
                        Exit For
                    End If
                Next
                ColIc(xi).ind = SyokiInd
                ' Stores the item at the group's cursor and then advances the cursor; after the
                ' pass each cursor equals its group's size.
                ColIc(xi).id(tValue(xi).n).n = i
                tlv = reIcitoLv(i)
                ColIc(xi).id(tValue(xi).n).Value = RetStr0(tlv, 2)
                sKa(tValue(xi).n, 1)

            End If
        Next


        For j As Integer = 0 To UBound(ColIc)

            RndQuickSort(ColIc(j).id, LBound(ColIc(j).id), UBound(ColIc(j).id), False)
        Next


        Dim nv As String

        nv = ""
        For i As Integer = 1 To UBound(IcDat)
            sKa(nv, i & " " & IcDat(i).B_IM.A_Name & NL(1))

        Next
        lTest.Text = nv


        ' From here the steps match SetTateYokoJunbi: order the groups, fill the debug labels and
        ' size the bars from the group count and the largest group.
        ReDim IcSor(UBound(ColIc))

        For i As Integer = 0 To UBound(IcSor)
            Dim c1 As Integer = ColIc(i).id(0).n
            IcSor(i).n = i
            IcSor(i).Value = IcDat(c1).B_IM.A_YID & RetStr0(IcDat(c1).B_IM.A_SyuID, 2)
        Next
        RndQuickSort(IcSor, LBound(IcSor), UBound(IcSor), True)

        Dim ncnt As Long
        ncnt = 0
        nv = ""
        Dim ic3 As Integer
        For j As Integer = 0 To UBound(IcSor)
            Dim tv1 As String
            Dim uva As String
            ic3 = IcSor(j).n
            tv1 = IcDat(ColIc(ic3).id(0).n).B_IM.A_Name
            uva = IcDat(ColIc(ic3).id(0).n).B_IM.A_YID & IcDat(ColIc(ic3).id(0).n).B_IM.A_SyuID
            sKa(nv, uva & " " & tv1 & " ")

            For hs As Integer = 0 To UBound(ColIc(ic3).id)
                sKa(nv, ColIc(ic3).id(hs).n & ",")
            Next
            sKa(nv, NL(1))
            If ColIc(ic3).id.Length > ncnt Then
                ncnt = ColIc(ic3).id.Length
            End If
        Next
        lTest2.Text = nv
        buIcJump(buIc00)

        sBar.Maximum = UBound(IcSor) - 2
        vBar.Maximum = ncnt - 2

        vBarYID = -2

    End Sub
    Sub SetEqArea()
        ' Slot counts are taken from AMst(0).
        Dim ae As Long = 0

        Dim per As Integer = 38
        For i As Integer = 0 To UBound(EqCnt)
            EqCnt(i) = AMst(ae).D_IcEqN(i)
            If txtKosuu.Text <> "" Then
                ' A numeric entry replaces the row-0 count, clamped to 0..1000; non-numeric text
                ' leaves the stored count.
                If IsNumeric(txtKosuu.Text) Then EqCnt(0) = CInt(Math.Min(Math.Max(CDbl(txtKosuu.Text), 0), 1000))
                rMinMax(EqCnt(0), 0, 1000)
                ' The box is rewritten to the count actually used, so "1500" becomes "1000"; when
                ' that differs from the typed text, TextChanged fires again and re-enters this
                ' method. The caret is moved to the end so typing continues.
                txtKosuu.Text = EqCnt(0)
                txtKosuu.Select(txtKosuu.Text.Length, 0)
            End If
            If EqCnt(i) > 0 Then

                ' Slot 0 of a used row sits at the centre of EqBook.
                SetPos(EqPos(i, 0), EqBook.Width * 0.5, EqBook.Height * 0.5)

                EqPos(i, 0).r = (EqKaraG.Width * 0.5)

            End If

        Next

        ' Preserve can only resize the last dimension; it grows to the larger count so index
        ' EqCnt(i) - 1 is valid in both rows.
        ReDim Preserve EqPos(1, Math.Max(EqCnt(0), EqCnt(1)))

        For i As Integer = 0 To UBound(EqCnt)
            For j As Integer = 1 To EqCnt(i) - 1
                ' Slots 1 to n-1 are spread around EqPos(0,0) at distance per (38), starting at
                ' angle 270, as position j-1 of n-1; with EqCnt(0) = 5 the slots get positions 0
                ' to 3 of 4. Both rows share row 0's centre.
                Get360_nKakkei(EqPos(0, 0), per, EqPos(i, j), 270, j - 1, EqCnt(i) - 1)
                EqPos(i, j).r = (EqKaraG.Width * 0.5)
            Next

        Next
        DispEqSpace()
    End Sub
    Sub DispEqSpace(Optional ByVal pi As Integer = 0)

        ' Builds the background once: the base image at slot 0, then an empty-slot frame on each
        ' row-0 slot.
        Dim tMado As New Bitmap(EqBook.Width, EqBook.Height)
        g = Graphics.FromImage(tMado)

        Common_GifDisp_Pos(g, EqBG, EqPos(0, 0), 0, 1, dPos, False, 1, 1, 1, 1)
        p = New Pen(Color.Red)


        For j As Integer = 0 To EqCnt(0) - 1
            Common_GifDisp_Pos(g, EqKaraG, EqPos(0, j), 0, 1, dPos, False, 1, 1, 1, 1)
        Next

        g.Dispose()
        ' The old background is disposed only after the new one is assigned, so EqBook never shows
        ' a disposed image.
        Dim oldBg As Image = EqBook.BackgroundImage
        EqBook.BackgroundImage = tMado
        If oldBg IsNot Nothing Then oldBg.Dispose()

    End Sub

    Private Sub txtKosuu_TextChanged(sender As Object, e As EventArgs) Handles txtKosuu.TextChanged
        SetEqArea()
    End Sub
    Function DrFlgChk() As Boolean
        ' Or combines the drag flags; when all are zero the function falls through and returns
        ' False.
        If (drAll.Flg Or drIc Or drL Or drE Or drT) <> 0 Then
            Return True
        End If
    End Function
    Sub com_DispAll(Optional ByVal pflg As Integer = 0)
        DoubleBuffered = True
        ' The icon and consumable books are drawn only when item 0 has a non-empty unique ID.
        If IcDat(0).A_UniID <> "" Then Disp_IcBook()
        If IcDat(0).A_UniID <> "" Then Disp_LosBook()


        Disp_EqBook()
        Disp_TBook()
        TestDisp003()
    End Sub
    Private Sub Disp_EqBook()

        ' The previous canvas is kept so it can be disposed after the new one replaces it on
        ' EqBook.
        Dim oldCanvas As Image = EqCanvas
        EqCanvas = New Bitmap(EqBook.Width, EqBook.Height) '画像が描画されるBitmap

        g = Graphics.FromImage(EqCanvas)
        ' ti is the selected commander's index; -1 leaves every slot undrawn.
        ti = rAUIDtoAi(SelAUI)
        Ici = -1

        p = New Pen(Color.Red)


        For j As Integer = 0 To EqCnt(0) - 1

            If ti > -1 Then
                With AMst(ti).iconD(0)

                    ' Maps slot j's icon UID to an item index; -1 leaves the slot empty.
                    Ici = rIcUIDtoIci(.IcUID(j))
                    If Ici > -1 And IcDat(0).A_UniID <> "" Then

                        Dim yn As Integer = IcDat(Ici).B_IM.A_YID
                        Dim sn As Integer = IcDat(Ici).B_IM.A_SyuID
                        Common_GifDisp_Pos(g, GIcon(yn).img(sn), EqPos(0, j), 0, 0.91, dPos, False, 1, 1, 1, 1)

                        Select Case IcDat(Ici).B_IM.A_YID
                            Case 3, 4
                                ' Categories 3 and 4 add a flag, taken from GFlag row category
                                ' minus 3.
                                Com_SimpleDisp2(g, GFlag(IcDat(Ici).B_IM.A_YID - 3, IcDat(Ici).B_IM.A_SyuID), EqPos(0, j), 0.2275, 270)
                        End Select

                        pPos = EqPos(0, j)

                        Dim atf As Boolean = False
                        ' The attribute icon is highlighted when ChkAtbKeitou accepts the icon's
                        ' attribute against the commander's.
                        If ChkAtbKeitou(IcDat(Ici).C_Atb, AMst(ti).C_Atb) Then
                            atf = True
                        End If
                        tPos = fKaPos(pPos, fJoPos(Dxy(225), AtbP.bey * 0.6), 1)
                        GDraw_Custam_Pos(g, tPos, G_Atb(IcDat(Ici).C_Atb \ 7), 0.8, atf)


                        tPos = fKaPos(pPos, fJoPos(Dxy(135), LvP.bey * 0.7), 1)
                        ' The level is split into fives: level 12 gives diI 2 and moI 2, drawing
                        ' LvG(2) at tPos and two small pips, the first already one plPos step
                        ' along; level 3 gives no badge and three pips starting at tPos.
                        reDivMod(reIcitoLv(Ici), 5, diI, moI)
                        If diI <> 0 Then
                            GDraw_Custam_Pos(g, tPos, LvG(diI), 0.5, False)
                        End If

                        tPos.x = tPos.x + (LvG(0).Width * 0.2)
                        tPos.y = tPos.y + (LvG(0).Height * 0.2)
                        tPos2 = tPos

                        For i As Integer = 1 To moI
                            If diI > 0 Or i > 1 Then
                                tPos2 = fKaPos(tPos2, plPos, 1)
                            End If

                            GDraw_Custam_Pos(g, tPos2, LvG(0), 0.5, False)

                        Next
                        If IcDat(Ici).C_Fit > -1 Then
                            Dim flg As Boolean = False
                            ' The fit marker is highlighted only when C_Fit equals this slot's
                            ' index; it is placed at position C_Fit - 1 of 5 around the icon, from
                            ' angle EqP.ang.
                            If IcDat(Ici).C_Fit = j Then
                                flg = True
                            End If
                            Get360_nKakkei(pPos, EqP.bey * 0.91, tPos, EqP.ang, IcDat(Ici).C_Fit - 1, 5)


                            GDraw_Custam_Pos(g, tPos, EqG, 0.455, flg)

                        End If


                    End If

                End With
            End If

        Next
        If DrFlgChk() Then

        End If

        g.Dispose()
        EqBook.Image = EqCanvas
        If oldCanvas IsNot Nothing Then oldCanvas.Dispose()

    End Sub
    ''' <summary>
    ''' Draws one icon centred on pPos into g with its flag, attribute, level and fit marks, as
    ''' Disp_EqBook does for a slot.
    ''' </summary>
    Private Sub Disp_IcCell(pIci As Integer, pPos As vXyz)
        With IcDat(pIci)
            Common_GifDisp_Pos(g, GIcon(.B_IM.A_YID).img(.B_IM.A_SyuID), pPos, 0, 0.91, dPos, False, 1, 1, 1, 1)
            Select Case .B_IM.A_YID
                Case 3, 4
                    Com_SimpleDisp2(g, GFlag(.B_IM.A_YID - 3, .B_IM.A_SyuID), pPos, 0.2275, 270)
            End Select
            tPos = fKaPos(pPos, fJoPos(Dxy(225), AtbP.bey * 0.6), 1)
            ' The attribute check here compares against commander pr_Ai, not the equipment book's
            ' ti.
            GDraw_Custam_Pos(g, tPos, G_Atb(.C_Atb \ 7), 0.8, ChkAtbKeitou(.C_Atb, AMst(pr_Ai).C_Atb))
            tPos = fKaPos(pPos, fJoPos(Dxy(135), LvP.bey * 0.7), 1)
            reDivMod(reIcitoLv(pIci), 5, diI, moI)
            If diI <> 0 Then GDraw_Custam_Pos(g, tPos, LvG(diI), 0.5, False)
            tPos.x = tPos.x + (LvG(0).Width * 0.2)
            tPos.y = tPos.y + (LvG(0).Height * 0.2)
            tPos2 = tPos
            For i As Integer = 1 To moI
                If diI > 0 Or i > 1 Then tPos2 = fKaPos(tPos2, plPos, 1)
                GDraw_Custam_Pos(g, tPos2, LvG(0), 0.5, False)
            Next
            If .C_Fit > -1 Then
                Get360_nKakkei(pPos, EqP.bey * 0.91, tPos, EqP.ang, .C_Fit - 1, 5)
                ' Unlike Disp_EqBook, the fit marker is never highlighted here.
                GDraw_Custam_Pos(g, tPos, EqG, 0.455, False)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Draws the catalogue: the cell at column x, row y shows item ColIc(IcSor(IcCatei + YobunN +
    ''' x).n).id(ind + YobunN + y) centred on I_En.LT + I_En.WH * (x, y) + I_En.Ce, with its sale box
    ''' at ChkBPG, as Chk_Now_IcBook reads them back. Sold icons are left out. While the book is
    ''' dragged or slides, the columns follow the drag and the dragged column also its rows.
    ''' </summary>
    Public Sub Disp_IcBook()
        ' Counts are refreshed first so the label and the empty check below use current numbers.
        SetIconCount()
        lIcCnt.Text = pr_IconCnt(prC_Ic) & "個"
        IcCanvas = New Bitmap(IcBook.Width, IcBook.Height)
        g = Graphics.FromImage(IcCanvas)
        fnt = lMD.Font
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        Dim dP As vXyz
        ' dP is the offset between the drag's current and starting points while the book is
        ' dragged or sliding; otherwise it keeps its default.
        If (drIc = 1 And DrNML < 0) Or pr_IcmFlg Then dP = fKaPos(drPIc(1).Pos, drPIc(0).Pos, -1)
        If pr_IconCnt(prC_Ic) > 0 Then
            ' The loop runs YobunN columns beyond each edge so columns sliding in during a drag
            ' are drawn too.
            For x As Integer = -YobunN To I_Dn.WH.x - YobunN
                Dim cIx As Integer = IcCatei + YobunN + x
                ' The check uses ColIc.Length because IcSor was built with one entry per group and
                ' has the same length.
                If cIx < 0 Or cIx >= ColIc.Length Then Continue For
                With ColIc(IcSor(cIx).n)
                    For y As Integer = -YobunN To I_Dn.WH.y - YobunN
                        Dim cIy As Integer = .ind + YobunN + y
                        If cIy < 0 Or cIy >= .id.Length Then Continue For
                        Ici = .id(cIy).n
                        If IcDat(Ici).D_Baikyaku Then Continue For
                        tp.x = I_En.LT.x + I_En.WH.x * x + I_En.Ce.x + dP.x
                        tp.y = I_En.LT.y + I_En.WH.y * y + I_En.Ce.y
                        ' Only the column under clXY(0).x gets the vertical offset, so a vertical
                        ' drag scrolls that column's rows alone.
                        If x = clXY(0).x Then tp.y = tp.y + dP.y
                        Disp_IcCell(Ici, tp)
                        g.DrawImage(SellG, tp.x + ChkBPG.LT.x, tp.y + ChkBPG.LT.y, ChkBPG.WH.x, ChkBPG.WH.y)
                        ' Items for which GetEqA returns text get it on a first caption line after
                        ' the "装）" prefix.
                        Dim st As String = GetEqA(IcDat(Ici).A_UniID, 1)
                        If st <> "" Then st = "装）" & st & NL(1)
                        rect = New RectangleF(tp.x - I_En.Ce.x, tp.y - I_En.Ce.y + iMD.Height, lMD.Width, lMD.Height)
                        g.DrawString(st & reIcName(Ici), fnt, Brushes.White, rect, sf)
                    Next
                End With
            Next
        End If
        g.Dispose()
        IcBook.Image = IcCanvas
    End Sub
    ''' <summary>
    ''' Draws the owned consumables: row y, column x shows LosSor(LRowI + L_Dn.WH.x * (y + YobunL) +
    ''' x) centred on L_En.LT + L_En.WH * (x, y) + L_En.Ce, with its sale box where Chk_Now_LosBook
    ''' looks for it; row 0 is the one the hit test reads. Sold and used items are left out.
    ''' </summary>
    Public Sub Disp_LosBook()
        SetIconCount()
        lLosCnt.Text = pr_IconCnt(prC_Los) & "個"
        Dim bmp As New Bitmap(LosBook.Width, LosBook.Height)
        g = Graphics.FromImage(bmp)
        fnt = lMD.Font
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        Dim dP As vXyz
        ' Both offset axes apply here, scaled through fJoPosByPos with L_C.
        If (drL = 1 And DrNML < 0) Or pr_IcmFlg Then dP = fJoPosByPos(fKaPos(drPL(1).Pos, drPL(0).Pos, -1), L_C)
        If pr_IconCnt(prC_Los) > 0 Then
            For y As Integer = -YobunL To L_Dn.WH.y - 1 - YobunL
                For x As Integer = 0 To L_Dn.WH.x - 1
                    ' Cells are row-major from LRowI: with 4 columns, YobunL 1 and LRowI 8, row -1
                    ' starts at index 8 and row 0 at 12.
                    Dim ci As Integer = LRowI + L_Dn.WH.x * (y + YobunL) + x
                    If ci < 0 Or ci > UBound(LosSor) Then Continue For
                    Ici = LosSor(ci).n
                    If IcDat(Ici).D_Baikyaku Or IcDat(Ici).D_SiyouZumi Then Continue For
                    tp.x = L_En.LT.x + L_En.WH.x * x + L_En.Ce.x + dP.x
                    tp.y = L_En.LT.y + L_En.WH.y * y + L_En.Ce.y + dP.y
                    Disp_IcCell(Ici, tp)
                    ' The sale box is centred 0.4 of a cell width right of the cell centre and a
                    ' third of the icon height above it.
                    g.DrawImage(SellG, tp.x + L_En.WH.x * 0.4F - ChkLBPG.WH.x * 0.5F, tp.y - iLD.Height * 0.33333F - ChkLBPG.WH.y * 0.5F, ChkLBPG.WH.x, ChkLBPG.WH.y)
                    rect = New RectangleF(tp.x - L_En.Ce.x, tp.y - L_En.Ce.y + iLD.Height, L_En.WH.x, L_En.WH.y - iLD.Height)
                    ' pflg 1 keeps the caption on one line.
                    g.DrawString(GetLosIcName(Ici, 1), fnt, Brushes.White, rect, sf)
                Next
            Next
        End If
        g.Dispose()
        LosBook.Image = bmp
    End Sub
    ''' <summary>
    ''' Draws the commander strip: row y shows DispT(TRowI + YobunT + 1 + y), so row 0 holds the
    ''' commander cmbT selects and the rows above and below its neighbours. Each row is the face at
    ''' iFD's width with the rank badge at RankP; the selected pr_Ai is framed. The rows follow a
    ''' drag and the slide after it.
    ''' </summary>
    Public Sub Disp_TBook()
        Dim bmp As New Bitmap(TBook.Width, TBook.Height)
        g = Graphics.FromImage(bmp)
        Dim dP As vXyz
        If drflg.Flg = 1 Or pr_TmFlg Then dP = fKaPos(drPT(1).Pos, drPT(0).Pos, -1)
        For y As Integer = -YobunT To T_Dn.WH.y - 1 - YobunT
            ' With TRowI 5 and YobunT 2, row -2 shows DispT(6) and row 0 shows DispT(8).
            Dim di As Integer = TRowI + YobunT + 1 + y
            If di < 0 Or di > UBound(DispT) Then Continue For
            Dim ai As Integer = CInt(DispT(di).n)
            tp.x = T_En.LT.x
            tp.y = T_En.LT.y + T_En.WH.y * y + dP.y
            tp2 = fKaPos(tp, T_En.Ce, 1)
            ' The face is scaled so its width matches iFD's.
            GDraw_Custam_Pos(g, tp2, GFace(ai), iFD.Width / GFace(ai).Width, False)
            GDraw_Custam_Pos(g, fKaPos(tp2, fJoPos(Dxy(CInt(RankP.ang)), RankP.bey), 1), GGrade(f19_SelSide, AMst(ai).B_RankID(1)), 0.25, False)
            ' The selected commander's row is framed with a 3-pixel pen in the side's colour.
            If ai = pr_Ai Then com_SimpleSquare(g, tp, T_En.WH, New Pen(AColor(f19_SelSide), 3))
        Next
        g.Dispose()
        TBook.Image = bmp
    End Sub

    ''' <summary>
    ''' Sectionのどの機能なのかをStringに格納
    ''' </summary>
    ''' <param name="pIci"></param>
    ''' <param name="pflg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetLosIcName(ByVal pIci As Long, Optional ByVal pflg As Integer = 0) As String
        Dim rs As String = ""
        Dim text As String = ""
        With IcDat(pIci)
            ' The caption depends on the item's kind; kinds not listed here return an empty
            ' string.
            Select Case CInt(.B_IM.A_SyuID)
                Case 1          'メモ
                    stKa(text, .B_IM.A_Name)
                    stKa(text, "[" & SCW(.C_Lv(0)) & "]")

                Case 3 '作業員
                    stKa(text, .B_IM.A_Name)
                    ' pflg 0 puts the detail on a second line; kinds 1 and 15 always stay on one
                    ' line.
                    If pflg = 0 Then stKa(text, NL(1))
                    ' The sign picks promotion or demotion and the magnitude is shown; 0 shows the
                    ' name only.
                    If .C_Lv(0) > 0 Then stKa(text, "昇進" & fAbs(.C_Lv(0)))
                    If .C_Lv(0) < 0 Then stKa(text, "降格" & fAbs(.C_Lv(0)))

                Case 5 '資金
                    stKa(text, .B_IM.A_Name)
                    If pflg = 0 Then stKa(text, NL(1))
                    ' The sale amount is multiplied by 10000 before GetYosan formats it with the
                    ' "億" unit.
                    stKa(text, GetYosan(retBaikyakuGaku(pIci) * 10000, "億", "", True))

                Case 8              '属性
                    stKa(text, .B_IM.A_Name)
                    If pflg = 0 Then stKa(text, NL(1))
                    stKa(text, "【" & AtbMst(.C_Atb).Name & "】")

                Case 10             '部隊(軍隊)
                    stKa(text, .B_IM.A_Name)
                    If pflg = 0 Then stKa(text, NL(1))
                    stKa(text, reBuiName(.C_Fit, 0))


                Case 15             '期間
                    stKa(text, .B_IM.A_Name)
                    stKa(text, "[" & SCW(.C_Lv(0)) & "]")

                Case 17 To 21
                    stKa(text, .B_IM.A_Name)
                    If pflg = 0 Then stKa(text, NL(1))
                    stKa(text, SCW(.C_Lv(0)) & "/" & SCW(.C_Lv(1)))
            End Select

            rs = text
        End With

        Return rs
    End Function

End Class
