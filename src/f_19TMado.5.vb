' Handles the icon book on this form: hit-testing the pointer against its grid and the equipment
' ring, drag-scrolling the grid, and building the floating image that follows a dragged icon.
' MouseMove runs Chk_Now_IcBook on each throttled move to set clXY(1) and the hit code clNML.
' MouseDown then copies that code into DrNML and resolves the icon through retCiJi, which reads
' the same clXY(1). State is shared through form fields such as prIci, drPIc, drAll, IcCatei and
' each column's ind. Disp_iSIc draws into the iCanvas/g fields and hands the result to iSIc.
Option Explicit On

Imports privaza.m_3DMapJikken
Imports privaza.m_Data
Imports privaza.m_Common
Imports privaza.m_Math
Imports privaza.m_Graphics
Imports privaza.m_Utility

Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

#Region "表示関連変数============================================================================"


    'Book
    '-関連

    'キャラ状態表示

    '-イコンブランク画像-

    'イコン移動表示

    '-位置関連



    '■表示取得
    Public Sub IcCountBef(Optional pStr As String = "11111")
        ' Character i of pStr turns type flag i on when it is "1"; index 0 is never set, and the
        ' default "11111" turns on flags 1 to 5.
        For i As Integer = 1 To UBound(pr_NIc)
            pr_NIc(i) = Mid(pStr, i, 1) = 1
        Next
    End Sub
    ''' <summary>
    ''' Counts records that are neither sold nor used and whose type flag in pr_NIc is on, adding 1
    ''' through sKa for each.
    ''' </summary>
    Public Function GetIcCnt() As Int64
        GetIcCnt = 0
        For i As Integer = 0 To UBound(IcDat)
            If IcDat(i).D_Baikyaku = False And IcDat(i).D_SiyouZumi = False Then
                If pr_NIc(IcDat(i).B_IM.A_YID) Then
                    sKa(GetIcCnt, 1)
                End If
            End If
        Next
    End Function

#End Region

#Region "関数関連"


    ''' <summary>
    ''' Builds the drag preview for IcDat(prIci): the main icon at full scale, a quarter-scale
    ''' second image turned 270 degrees, then attribute, level and equip-slot marks around the
    ''' centre.
    ''' </summary>
    Public Sub Disp_iSIc()
        With IcDat(prIci)
            DrImg = GIcon(.B_IM.A_YID).img(.B_IM.A_SyuID)

            'jobblunk出力
            Select Case IcDat(prIci).B_IM.A_YID
                ' Types 3 and 4 map to GFlag rows 0 and 1; every other type gets the blank image.
                Case 3, 4
                    DrImg2 = GFlag(IcDat(prIci).B_IM.A_YID - 3, IcDat(prIci).B_IM.A_SyuID)
                Case Else
                    DrImg2 = icBrankG
            End Select

            Dim cPos As vXyz            '画像サイズ
            GetImgtoWH(cPos, DrImg, 1)

            Dim jPos As vXyz
            GetImgtoWH(jPos, DrImg2, 0.25)

            ' Width and height are crossed with the second image's size because that image is
            ' drawn turned by 270 degrees; the canvas takes the bigger value on each axis.
            cPos.x = Get_AorB(cPos.x, jPos.y, "big")
            cPos.y = Get_AorB(cPos.y, jPos.x, "big")

            Dim ctrPos As vXyz = fJoPos(cPos, 0.5)

            iCanvas = New Bitmap(CInt(cPos.x), CInt(cPos.y))    '仮想キャンパスを作成
            g = Graphics.FromImage(iCanvas)         '仮想キャンパスのGraphicオブジェクト

            Com_SimpleDisp2(g, DrImg, ctrPos, 1, 0)
            Com_SimpleDisp2(g, DrImg2, ctrPos, 0.25, 270)

            pPos = ctrPos

            '属性画像出力
            Dim ck_Atb As Boolean = False
            ' The attribute mark is drawn highlighted when ChkAtbKeitou matches it with
            ' AMst(pr_Ai)'s attribute.
            If ChkAtbKeitou(.C_Atb, AMst(pr_Ai).C_Atb) Then
                ck_Atb = True
            End If
            tPos = fKaPos(pPos, fJoPos(Dxy(225), AtbP.bey * 0.6), 1)
            ' C_Atb \ 7 picks the attribute image by integer division, so attributes 0 to 6 share
            ' image 0.
            GDraw_Custam_Pos(g, tPos, G_Atb(.C_Atb \ 7), 0.8, ck_Atb)

            'レベル画像出力
            tPos = fKaPos(pPos, fJoPos(Dxy(135), LvP.bey * 0.5), 1)
            ' Splits the level into groups of five and a remainder: level 13 gives diI=2 and
            ' moI=3, so one LvG(2) mark and three LvG(0) pips.
            reDivMod(reIcitoLv(prIci), 5, diI, moI)

            If diI <> 0 Then GDraw_Custam_Pos(g, tPos, LvG(diI), 0.5, False)

            tPos.x += LvG(0).Width * 0.2
            tPos.y += LvG(0).Height * 0.2
            tPos2 = tPos
            For i As Integer = 1 To moI
                ' Without a group mark the first pip stays at the start point, and only later pips
                ' step by plPos. With a group mark every pip steps, so none covers the mark.
                If diI > 0 Or i > 1 Then
                    tPos2 = fKaPos(tPos2, plPos, 1)
                End If
                GDraw_Custam_Pos(g, tPos2, LvG(0), 0.5, False)
            Next

            '装備アイコン状況
            If .C_Fit > -1 Then
                Dim pFlg As Boolean = False
                ' Highlights the slot mark when the pointer is over equip slot clNML-4, because
                ' Chk_Now_IcBook sets clNML to 4+i for slot i.
                If .C_Fit = clNML - 4 Then pFlg = True

                ' Places the mark at slot C_Fit-1 of five around the centre, at 0.91 of EqP.bey
                ' from it.
                Call Get360_nKakkei(pPos, EqP.bey * 0.91, tPos, EqP.ang, .C_Fit - 1, 5)
                GDraw_Custam_Pos(g, tPos, EqG, 0.455, pFlg)
            End If
            iSIc.Image = iCanvas
        End With
    End Sub

    ''' <summary>
    ''' Converts the IcBook-local mouse position into form coordinates, for SetSelIc to centre the
    ''' preview on.
    ''' </summary>
    Public Sub DrSetIc(ByVal e As MouseEventArgs, ByVal Book As PictureBox)
        drAll.Pos.x = e.X + Book.Left
        drAll.Pos.y = e.Y + Book.Top
    End Sub

    Private Sub Chk_Now_IcBook(pDrP As cDrug)

        ' Adding YobunN cells before the integer division and taking them off afterwards makes
        ' small negative offsets round down. With cell width 50, YobunN 3 and offset -10:
        ' (140)\50-3 = -1, where -10\50 would give 0.
        clXY(1).x = CLng(pDrP.Pos.x - I_En.LT.x + YobunN * I_En.WH.x) \ I_En.WH.x - YobunN
        clXY(1).y = CLng(pDrP.Pos.y - I_En.LT.y + YobunN * I_En.WH.y) \ I_En.WH.y - YobunN
        ' Hit codes: -1 nothing, 0 near an icon cell centre, 2 on its sell button, 3 the ring
        ' centre, 4+i equip slot i.
        clNML = -1

        Dim tp As vXyz
        If fAreaInPos(pDrP.Pos, IcBook) Then
            Dim cIx As Integer = IcCatei + YobunN + clXY(1).x
            If cIx > -1 And cIx < ColIc.Length Then
                Dim cIy As Integer = ColIc(IcSor(cIx).n).ind + YobunN + clXY(1).y
                If cIy > -1 And cIy < ColIc(IcSor(cIx).n).id.Length Then
                    tp.x = I_En.LT.x + I_En.WH.x * clXY(1).x + I_En.Ce.x
                    tp.y = I_En.LT.y + I_En.WH.y * clXY(1).y + I_En.Ce.y

                    ' Code 0 needs the point to lie within EqP.bey of the cell centre; the
                    ' sell-button test below can still replace it with 2.
                    If rePosTrue(pDrP.Pos, tp, EqP.bey) Then
                        clNML = 0
                    End If

                    Dim cID As Integer = ColIc(IcSor(cIx).n).id(cIy).n
                    With IcDat(cID)
                        If .D_Baikyaku = False Then
                            Dim C_En As PosEn = ChkBPG
                            ' The sell-button area keeps ChkBPG's size, but its corner is moved
                            ' relative to the cell centre.
                            C_En.LT = fKaPos(tp, ChkBPG.LT, 1)
                            If PosInPosEn(C_En, pDrP.Pos) Then
                                clNML = 2
                            End If
                        End If
                    End With
                End If
            End If
        Else
            ' Outside the book, the equipment ring is tested only while an icon is being dragged.
            ' The point is moved into EqBook coordinates by the offset between the two boxes.
            If DrNML = 0 Then
                tp.x = pDrP.Pos.x - (EqBook.Left - IcBook.Left)
                tp.y = pDrP.Pos.y - (EqBook.Top - IcBook.Top)

                Dim dp As vXyz = EqPos(0, 0)
                If CircleColli_Pos(tp, 0, dp, eqR) Then
                    clNML = 3
                End If

                For i As Integer = 0 To 5
                    dp = EqPos(0, i)
                    If CircleColli_Pos(tp, 0, dp, dp.r) Then
                        ' Slots are tested in order, so when circles overlap the last hit slot
                        ' wins and also replaces code 3.
                        clNML = 4 + i
                    End If
                Next
            End If
        End If

        Dim st As String = ""
        sKa(st, "x:" & clXY(0).x & " y:" & clXY(0).y & NL(1))
        sKa(st, "1x:" & clXY(1).x & " catei:" & IcCatei & NL(1))
        sKa(st, "1y:" & clXY(1).y & " catei:" & IcCatei & NL(1))
        sKa(st, "yobunn:" & YobunN & NL(1))
        sKa(st, "clNML:" & clNML & NL(1))
        sKa(st, "drNML:" & DrNML & NL(1))

        sKa(st, "tposx:" & tp.x & " y:" & tp.y & NL(1))
        lTest.Text = st
    End Sub

    ''' <summary>
    ''' Sets E_clN to the hit equip slot 0 to 5, to -1 when inside EqBook but on no slot, or to -2
    ''' when outside EqBook. The position is used as it stands, without an offset.
    ''' </summary>
    Private Sub Chk_Now_EqBook(pDrP As cDrug)
        E_clN = -1
        If fAreaInPos(pDrP.Pos, EqBook) Then
            Dim tp As vXyz
            tp.x = pDrP.Pos.x
            tp.y = pDrP.Pos.y

            Dim dp As vXyz = EqPos(0, 0)
            For i As Integer = 0 To 5
                dp = EqPos(0, i)
                If CircleColli_Pos(tp, 0, dp, dp.r) Then
                    E_clN = i
                End If
            Next
        Else
            E_clN = -2
        End If

        Dim st As String = ""
        sKa(st, "e_clN:" & E_clN & NL(1))
        lTest.Text = st
    End Sub

#End Region

#Region "イベント関連"


    ''' <summary>
    ''' Shows or hides the picture box. When it is shown, the preview's centre is put on drAll.Pos
    ''' by taking off half the box's width and height.
    ''' </summary>
    Public Sub SetSelIc(piSIc As PictureBox, Optional pflg As Boolean = True)

        piSIc.visible = pflg

        If Not pflg Then Exit Sub

        Dim tp As vXyz
        tp.x = piSIc.Width * 0.5
        tp.y = piSIc.Height * 0.5

        Dim Pos As vXyz = fKaPos(drAll.Pos, tp, -1)

        SetObjPos(iSIc, Pos, dPos)
    End Sub

    ''' <summary>
    ''' True only when the pointer hit nothing and IcDat has one to three entries (UBound 0, 1 or
    ''' 2).
    ''' </summary>
    Public Function IconSukunaiUgokanaiExit() As Boolean
        Dim rtn As Boolean = False

        If clNML = -1 Then
            Select Case UBound(IcDat)
                Case 0, 1, 2
                    rtn = True
            End Select
        End If
        Return rtn
    End Function


    Private Sub IcBook_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcBook.MouseDown

        ' The early exits leave drIc unset, so the MouseMove that follows does not treat the
        ' motion as a drag.
        If pr_IcmFlg Then Exit Sub

        '--早期終了
        If IconExZeroExit(0) Then Exit Sub      '--0があるか

        drIc = 1
        SetClDr(drPIc(0), e)

        drPIc_0 = drPIc(0).Pos

        clXY(0).x = CLng(e.X - I_En.LT.x + YobunN * I_En.WH.x) \ I_En.WH.x - YobunN
        clXY(0).y = CLng(e.Y - I_En.LT.y + YobunN * I_En.WH.y) \ I_En.WH.y - YobunN

        ' Takes the hit code from the last MouseMove, so a press with no move before it uses the
        ' previous code.
        DrNML = clNML

        DrImg = icBrankG
        DrImg2 = icBrankG

        If DrNML = 0 Then
            ' retCiJi looks up the cell from clXY(1), the last hovered cell, not from the clXY(0)
            ' just computed, and writes the icon index into prIci.
            If retCiJi(prIci) Then
                With IcDat(prIci)

                    SelIcUI = .A_UniID


                    DrImg = GIcon(.B_IM.A_YID).img(.B_IM.A_SyuID)

                    'jobblunk出力
                    Select Case IcDat(prIci).B_IM.A_YID
                        Case 3, 4
                            DrImg2 = GFlag(IcDat(prIci).B_IM.A_YID - 3, IcDat(prIci).B_IM.A_SyuID)
                        Case Else
                            DrImg2 = icBrankG
                    End Select

                    DrSetIc(e, IcBook)

                    Disp_iSIc()
                    SetSelIc(iSIc, True)

                End With
            End If
        ElseIf DrNML = 2 Then
            If retCiJi(prIci) Then
                With IcDat(prIci)

                    SelIcUI = .A_UniID

                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Centres the scroll bar on the midpoint of every column's ind: values 2, 6 and 9 give (2+9)\2
    ''' = 5. The 999 and -3 starting values stay in place when ColIc is empty, giving 498 before the
    ''' clamp.
    ''' </summary>
    Public Sub vBarAveJump(pN As Int64)
        Dim MinV As Int64 = 999
        Dim MaxV As Int64 = -3
        For i As Integer = 0 To UBound(ColIc)
            With ColIc(i)
                If MinV > .ind Then MinV = .ind
                If MaxV < .ind Then MaxV = .ind
            End With
        Next

        Dim CCv As Int64 = (MinV + MaxV) \ 2

        vBarFlg = False
        ' Clamps the midpoint into the scroll bar's range before it is assigned to Value.
        rMinMax(CCv, vBar.Minimum, vBar.Maximum + 1)

        vBar.Value = CCv

    End Sub

    Private Sub IcBook_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcBook.MouseMove


        '--早期終了
        If IconExZeroExit(0) Then Exit Sub      '--0があるか
        ' Each move is dropped while reTiming(10) reports true, so the hit test and the redraw do
        ' not run on every event.
        If reTiming(10) Or pr_IcmFlg Then Exit Sub

        SetClDr(drPIc(1), e)

        Dim dP As vXyz = fKaPos(drPIc(1).Pos, drPIc(0).Pos, -1)

        Chk_Now_IcBook(drPIc(1))

        Dim st As String = ""
        Dim wst As String = ""
        If drIc Then

            DrSetIc(e, IcBook)

            ' A press on no icon turns the drag into scrolling. Each full cell width of travel
            ' moves IcCatei one column against the drag and resets the anchor x; each full cell
            ' height moves that column's ind alone.
            If DrNML < 0 Then

                If Math.Abs(dP.x) > I_En.WH.x Then
                    sKa(IcCatei, 0 - Math.Sign(dP.x))
                    sKa(clXY(0).x, Math.Sign(dP.x))
                    drPIc(0).Pos.x = drPIc(1).Pos.x
                End If

                If Math.Abs(dP.y) > I_En.WH.y Then
                    Dim cIx As Integer = IcCatei + YobunN + clXY(0).x
                    If cIx >= 0 And cIx < IcSor.Length Then
                        With ColIc(IcSor(cIx).n)
                            sKa(.ind, 0 - Math.Sign(dP.y))
                        End With

                        With ColIc(IcSor(cIx).n)
                            drPIc(0).Pos.y = drPIc(1).Pos.y
                            ltest3.Text = ColIc(IcSor(cIx).n).ind
                        End With
                    End If
                End If

                Disp_IcBook()

            Else
                If IcDat(prIci).D_Baikyaku = False And DrNML = 0 Then
                    SetSelIc(iSIc, True)
                End If
            End If

            ' Pushing the label to the form's right edge hides the tooltip while a drag is in
            ' progress.
            If lIc.Left < Me.Width Then lIc.Left = Me.Width

        Else
            st = ""
            lIc.AutoSize = True
            If clNML = 0 Then
                Dim nID As Integer
                If retCiJi(nID) Then
                    With IcDat(nID)
                        st = Get_IconInfomation(nID, GC.PSide, 0)

                        lIc.Text = st
                    End With
                End If
            ElseIf clNML = 1 Then
                st = "まとめて売却したいイコンはここをチェックします。"
                Dim nID As Integer
                If retCiJi(nID) Then
                    With IcDat(nID)
                        ' An icon already checked for bulk sale clears the hint text.
                        If .e_chkM Then
                            st = ""

                        End If
                    End With
                End If
            ElseIf clNML = 2 Then
                st = "イコンを売却します。"

            End If
            Select Case clNML
                Case 0, 1, 2
                    lIc.Text = st

                    Dim ctp As vXyz
                    ctp.x = I_En.LT.x + I_En.WH.x * clXY(1).x + IcBook.Left + I_En.Ce.x
                    ' The tooltip sits 0.6 of a cell below the hovered cell's top, moved left by a
                    ' fifth of its width; an x below 0 becomes 3.
                    ctp.x -= lIc.Width * 0.2
                    If ctp.x < 0 Then ctp.x = 3
                    ctp.y = I_En.LT.y + I_En.WH.y * (clXY(1).y + 0.6) + IcBook.Top

                    ' In the lower half of the book the tooltip is lifted by 1.5 label heights so
                    ' it stays above the pointer.
                    If drPIc(1).Pos.y > IcBook.Height \ 2 Then
                        sKa(ctp.y, -(lIc.Height * 1.5))
                    End If

                    SetObjPos(lIc, ctp, dPos)

                    ObjInArea(lIc, Me, 3, 3)
                Case Else
                    If lIc.Left < Me.Width Then lIc.Left = Me.Width
            End Select
        End If

    End Sub

    Public Function retXYtoIci(ByRef rIci As Integer) As Boolean
        ' Works out a row-major list index with L_Dn.WH.x entries per row, starting one row after
        ' LRowI. An entry of -1 in LosSor gives False.
        Dim ci As Integer = LRowI + L_Dn.WH.x + clXY(1).y * L_Dn.WH.x + clXY(1).x
        If ci > -1 And ci < LosSor.Length Then
            rIci = LosSor(ci).n
            retXYtoIci = False
            If rIci = -1 Then Exit Function
            With IcDat(rIci)
                retXYtoIci = Not (.D_Baikyaku) And Not (.D_SiyouZumi)
            End With
        End If
    End Function

    ''' <summary>
    ''' Uses the same column and row lookup as Chk_Now_IcBook. It returns False and leaves rIci
    ''' unchanged when the cell is out of range, or returns whether the icon is unsold.
    ''' </summary>
    Public Function retCiJi(ByRef rIci As Integer) As Boolean
        Dim ci As Integer = IcCatei + YobunN + clXY(1).x
        If ci > -1 And ci < ColIc.Length Then
            Dim cy As Integer = ColIc(IcSor(ci).n).ind + YobunN + clXY(1).y
            If cy > -1 And cy < ColIc(IcSor(ci).n).id.Length Then
                rIci = ColIc(IcSor(ci).n).id(cy).n
                retCiJi = Not (IcDat(rIci).D_Baikyaku)
            End If
        End If
    End Function

    Public Function IconZeroExit() As Boolean
        If IcDat(0).A_UniID = "" Then IconZeroExit = True
    End Function
    ''' <summary>
    ''' True if any guard holds: the first record's ID is empty, the count for pID is zero, or pID
    ''' is 0 and there are no columns.
    ''' </summary>
    Public Function IconExZeroExit(ByVal pID As Integer) As Boolean
        IconExZeroExit = False
        If IcDat(0).A_UniID = "" Then IconExZeroExit = True
        If pr_IconCnt(pID) = 0 Then IconExZeroExit = True
        If pID = 0 AndAlso ColIc.Length = 0 Then IconExZeroExit = True
    End Function
#End Region
End Class
