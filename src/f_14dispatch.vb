' Lets the player assign up to five fleets to the sortie slots of the selected side and stage by
' dragging fleet pictures onto slot boxes inside a frame. StartSettei must run first: SetZero
' binds the controls, lays out each fleet's home position and moves already assigned fleets onto
' their slots, and f14_AssignSet then draws every fleet picture. The mouse handlers share drFlg
' and drID for the drag in progress; MouseUp writes the result into m_Data.ffiAlloD through
' SetGoFleet and asks f_10First to redraw. AkiI carries a slot index from the search helpers to
' the code that calls them.
Imports System.Drawing.Drawing2D
Public Class f_14dispatch

    ''' <summary>
    ''' Index 0 to 4 maps to the five sortie slots and to the five ffiAlloD Dat entries.
    ''' </summary>
    Dim oGoFl(4) As Object '出撃艦隊のピクチャ
    Dim oFlNo(4) As Object 'No 1 2 3 4 5 6
    ''' <summary>
    ''' Lets a hover skip BringToFront and the overlap sound while the pointer stays over the same
    ''' picture.
    ''' </summary>
    Dim Front As Integer = 0 '最前面の艦隊ID
    ''' <summary>
    ''' Entry 0 is filled on mouse down and entry 1 on mouse up.
    ''' </summary>
    Dim clDr(1) As m_Common.cDrug
    Dim oBu() As Object


    ''' <summary>
    ''' Used as an inclusive highest fleet index: pictures 0 to FlN are drawn and laid out.
    ''' </summary>
    Dim FlN As Integer '有効艦隊数
    ''' <summary>
    ''' Home position of each fleet picture; a picture returns here whenever it leaves or cannot
    ''' take a slot.
    ''' </summary>
    Dim prFlPos(17) As m_3DMapJikken.vXyz '画面内の配置位置
    Dim pr_CeP As m_3DMapJikken.vXyz '画面中央の位置
    ''' <summary>
    ''' 1 while a picture is being dragged, 0 otherwise; MouseMove uses it to choose between hover
    ''' and drag.
    ''' </summary>
    Dim drFlg As Integer
    ''' <summary>
    ''' Index of the hovered or dragged picture, parsed from the control name; set to -1 after a
    ''' drop.
    ''' </summary>
    Dim drID As Integer
    ''' <summary>
    ''' Offset from the cursor to the picture centre at grab time, so the picture does not jump to
    ''' the cursor.
    ''' </summary>
    Dim shP As m_3DMapJikken.vXyz '掴んだ時の位置のズレ
    Dim motoPos As m_3DMapJikken.vXyz
    Dim sp, cp As Point
    ''' <summary>
    ''' Scale for shP; it is reset to 1 on each grab and passed with 0.99 to m_Utility.sJo on each
    ''' drag move.
    ''' </summary>
    Dim shby As Single
    ''' <summary>
    ''' Slot index set as a side effect by the search functions and then used by their callers.
    ''' </summary>
    Dim AkiI As Integer = 0


    ''' <summary>
    ''' Only a user close runs the cleanup; other close reasons skip the sound and Dispose.
    ''' </summary>
    Public Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ME_DISPOSE()
        End If
    End Sub

    '後処理
    Public Sub ME_DISPOSE()
        m_Music.se_Pyui()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' SetZero must come first, because f14_AssignSet reads oBu and FlN, which SetZero fills.
    ''' </summary>
    Public Sub StartSettei()

        SetZero()
        f14_AssignSet()

    End Sub

    Public Sub SetDebObj()
        ' The debug button that reruns StartSettei only appears when zPMode is 2 or more.
        Dim DFlg As Boolean = m_Common.zPMode >= 2

        dBu.Visible = DFlg
    End Sub

    Private Sub SetZero()

        SetDebObj()
        m_Common.BGRandom_h(Me)

        ' Controls are looked up by name, so the designer must hold iGoFl0 to iGoFl4 and FlNo0 to
        ' FlNo4.
        For i = 0 To UBound(oFlNo)
            oGoFl(i) = Me.Controls("iGoFl" & CStr(i))
            oFlNo(i) = Me.Controls("FlNo" & CStr(i))
        Next
        ' One picture per fleet in the second dimension of ffiFD, named iFl00, iFl01 and so on to
        ' match the handlers.
        ReDim oBu(UBound(m_Data.ffiFD, 2))
        For i = 0 To UBound(oBu) Step 1
            oBu(i) = Me.Controls("iFl" & m_Utility.RetStr0(i, 2))
        Next
        FlN = m_Common.Ret_FLN()

        ' Home positions are set first so that the loop below can then move assigned fleets onto
        ' their slots.
        Call SetoBuSyokiiti()

        Dim fi As Integer
        ' A slot with FID -1 is empty and leaves that fleet's picture at its home position.
        For i = 0 To 4
            fi = m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(i).FID

            If fi > -1 Then
                m_Utility.HaichiCe(oBu(fi), oGoFl(i), 1, 0, 0)
            End If
        Next

    End Sub

    Private Sub SetoBuSyokiiti()
        ' Picks one of two layouts at random: a result of 1 gives the two rings around the centre,
        ' anything else gives the fan beside the frame.
        Dim ri As Integer = m_Utility.rRndCI(1, 0)
        pr_CeP.x = lCe.Left
        pr_CeP.y = lCe.Top
        Select Case ri
            Case 1
                SetBuPat2()
            Case Else
                SetBuPat1()
        End Select

        ' Placing from the last index down leaves lower-numbered pictures on top.
        For i = UBound(oBu) To 0 Step -1
            m_Utility.setObjPos_PosGaCe(oBu(i), prFlPos(i), m_Common.dPos)
            oBu(i).bringtofront()
        Next

    End Sub

    '均等に散らす
    Public Sub SetBuPat1()
        ' Fleet 0 anchors the fan just right of the frame; the other fleets sit on two arcs around
        ' it.
        Dim HDist As Single = iFl00.Width * 1.1
        prFlPos(0) = pr_CeP
        prFlPos(0).x = (iWaku.Left + iWaku.Width) + iFl00.Width * 0.75

        Dim Bai As Integer = 6
        ' mB comes from FlN and Bai through Get_AorB with "small" and gives how many fleets share
        ' the inner arc.
        Dim mB As Integer = m_Utility.Get_AorB(FlN, Bai, "small") '上下なので中<=2
        Dim kPos As m_3DMapJikken.vXyz
        kPos = m_Common.dPos
        ' The base offset points HDist up from dPos and is turned 30 degrees before the arc
        ' starts.
        m_Utility.sKa(kPos.y, -HDist)
        Call m_Math.Kaiten(kPos, 30, kPos)

        ' Integer step over a 150 degree arc; with mB = 6 the step is 25, giving angles 0, 25, ...
        ' 125.
        Dim nD As Integer = 150 \ mB

        Dim nowD As Integer = 0

        Dim DPos As m_3DMapJikken.vXyz

        For i = 1 To mB
            Call m_Math.Kaiten(kPos, nD * nowD, DPos)
            prFlPos(i) = m_Common.fKaPos(prFlPos(0), DPos, 1)
            m_Utility.sKa(nowD, 1)
        Next

        ' Only fleets beyond the inner arc get the wider arc, at 2.2 times HDist over 80 degrees.
        If FlN > mB Then
            kPos = m_Common.dPos
            m_Utility.sKa(kPos.y, -HDist * 2.2)
            Call m_Math.Kaiten(kPos, 55, kPos)

            ' The If above keeps FlN - mB from being zero here.
            nD = 80 \ (FlN - mB)

            nowD = 0

            ' The outer arc starts at index Bai + 1 rather than mB + 1.
            For i = Bai + 1 To FlN
                Call m_Math.Kaiten(kPos, nD * nowD, DPos)
                prFlPos(i) = m_Common.fKaPos(prFlPos(0), DPos, 1)
                m_Utility.sKa(nowD, 1)
            Next
        End If

    End Sub

    '均等に散らす
    Public Sub SetBuPat2()

        '外周に散らばす場合
        Dim Bai As Integer = 4
        ' Fleets 0 to mB lie on a polygon of mB + 1 corners around lCe with radius 0.7 picture
        ' widths, starting at 180 degrees.
        Dim mB As Integer = m_Utility.Get_AorB(FlN, Bai, "small")
        Dim Kakudo As Integer = 180
        Dim hnkR As Single = iFl00.Width * 0.7

        For i = 0 To mB
            Call m_Math.Get360_nKakkei(pr_CeP, hnkR, prFlPos(i), Kakudo, i, mB + 1)
        Next

        If FlN > mB Then
            ' The outer ring gets a random turn based on 180 \ mB and a radius of 1.5 picture
            ' widths.
            Kakudo = CInt(180 + m_Utility.plumiRnd(180 \ mB))
            hnkR = iFl00.Width * 1.5

            For i = Bai + 1 To FlN
                Call m_Math.Get360_nKakkei(pr_CeP, hnkR, prFlPos(i), Kakudo, i, FlN - Bai)
            Next
        End If

    End Sub


    '全開 0 3 6 9 :::setting 無し時 -1
    Public Sub f14_AssignSet(Optional pFlg As Integer = -1)
        ' Builds a fresh bitmap for every fleet up to FlN from its unit faces, its formation and
        ' its number, then recalculates fleet power.
        Dim pSID As Integer = m_Common.GC.SelStage
        Dim pSide As Integer = m_Common.SelSide

        Dim aData As String = ""

        Dim rF As New StringFormat
        Dim fnt As New Font(lInfo.Font.Name, lInfo.Font.SizeInPoints)
        rF.Alignment = StringAlignment.Center

        Dim rc As RectangleF

        rc = New RectangleF(oBu(0).width * 0.45, 3, 30, oBu(0).height)

        m_Graphics.p.Width = 1


        Dim formPic As Bitmap
        ' Every picture is hidden first; only those up to FlN are redrawn and shown again.
        For i = LBound(oBu) To UBound(oBu)
            oBu(i).visible = False
            If i <= FlN Then
                formPic = New Bitmap(CInt(oBu(i).Width), CInt(oBu(i).Height))

                m_Graphics.g = Graphics.FromImage(formPic)
                m_Graphics.p = New Pen(Color.White, 1)

                Dim pFi As m_Data.fFleetData = m_Data.ffiFD(pSide, i)
                Dim AUi As Long

                Dim pPo As m_3DMapJikken.vXyz
                Dim rbai As Single

                Dim uPic As Image
                For j = 0 To 5


                    ' Each of the six unit places is drawn from the face layout of m_frm1.ffeiFaP;
                    ' a lookup of -1 draws face 0 through the Touka routine instead.
                    AUi = m_Common.rAUIDtoAi(pFi.AUID(j))
                    If AUi > -1 Then
                        With m_Data.AMst(AUi)

                            m_Utility.sKa(aData, m_Common.retName_AUID(.A_UniID, 1, ""))


                            pPo = m_frm1.ffeiFaP(j).Ce
                            uPic = m_Data.GFace(AUi)
                            ' Scales the face so that its width fills the face place.
                            rbai = m_frm1.ffeiFaP(j).WH.x / uPic.Width

                            m_Graphics.GDraw_Custam_Pos(m_Graphics.g, pPo, uPic, rbai, True)
                            ' Only the first unit gets the rank badge.
                            If j = 0 Then


                                'ランク
                                Dim pSh As m_3DMapJikken.vXyz
                                pSh.x = 3
                                pSh.y = 1

                                Dim pTes As Image = m_Data.GGrade(pSide, .B_RankID(1))
                                Dim pS As m_3DMapJikken.vXyz = m_frm0.gPos.Pos

                                Call m_Common.sKaPos(pS, m_frm1.ffeiFaP(j).LT, 1)
                                Call m_Common.sKaPos(pS, pSh, 1)

                                Dim pT As m_3DMapJikken.vXyz

                                pT = m_frm1.ffeiFaP(j).LT

                                ' Moves the badge from the face's top-left corner right by half
                                ' the scaled badge width less 3 and down by the face height less
                                ' half the badge height plus 1, placing it at the face's lower
                                ' edge.
                                m_Utility.sKa(pT.x, pTes.Width * m_frm0.gPos.by * 0.5 - 3)
                                m_Utility.sKa(pT.y, m_frm1.ffeiFaP(j).WH.y - (pTes.Height * m_frm0.gPos.by * 0.5) + 1)

                                m_Graphics.GDraw_Custam_Pos(m_Graphics.g, pT, pTes, m_frm0.gPos.by * 0.75, False) '中央より

                            End If
                        End With
                    Else

                        pPo = m_frm1.ffeiFaP(j).Ce
                        uPic = m_Data.GFace(0)
                        rbai = m_frm1.ffeiFaP(j).WH.x / uPic.Width

                        m_Graphics.Com_SimplePos_Touka(m_Graphics.g, uPic, pPo, rbai, True, 1, 0)

                    End If
                Next

                ' Converts formation positions laid out for f_11Hensei.iJin into the size of
                ' iBuFj.
                Dim hb As Single = (iBuFj.Height / f_11Hensei.iJin.Height) '規定サイズに合わせる比率
                Dim JinCaList(2) As Integer
                Dim Pos(9) As m_3DMapJikken.vXyz
                Dim JinCo As Integer
                Dim SS As m_3DMapJikken.vXyz

                Call m_Utility.Get_ObjLT(SS, iBuFj)

                ' Each unit with ships is drawn at its relative formation position, offset by the
                ' top-left of iBuFj.
                For j = 0 To UBound(pFi.UD) Step 1
                    With pFi.UD(j)
                        Pos(j) = m_Common.fKaPos(m_Common.fJoPos(.oVec.Vec.relPos, hb), SS, 1)

                        If .D_Ships(0) > 0 Then

                            uPic = m_Data.GShip(pSide, .B_SID)


                            ' The first unit of each B_AtcNo group takes colour variant 0 and
                            ' later ones variant 1; JinCaList marks groups already seen.
                            JinCo = 1
                            If JinCaList(.B_AtcNo) = 0 Then
                                JinCaList(.B_AtcNo) = 1
                                JinCo = 0
                            End If
                            m_Graphics.p = New Pen(m_Common.JColor(.B_AtcNo, JinCo), 1)

                            m_Graphics.Common_GifDisp_Pos(m_Graphics.g, uPic, Pos(j), 270, hb * 0.15, m_Common.dPos, True, 1, 1, 1, 1)

                        End If
                    End With
                Next
                ' The number label is drawn after this into the same bitmap object.
                oBu(i).image = formPic

                Dim pX As Integer = oBu(0).width * 0.45
                Dim pStr As String = "[" & m_Utility.SCN(i + 1) & "]"

                ' Draws the text at offset 1 in black first, then at offset 0 in white, so it has
                ' a drop shadow.
                For ii = 1 To 0 Step -1
                    rc = New RectangleF(pX + ii, 3 + ii, 30, oBu(0).height)
                    m_Graphics.g.FillRectangle(Brushes.Transparent, rc)
                    m_Graphics.p.Brush = Brushes.Black
                    If ii = 0 Then m_Graphics.p.Brush = Brushes.White

                    m_Graphics.g.DrawString(pStr, fnt, m_Graphics.p.Brush, rc, rF)
                Next
                oBu(i).visible = True
                ' The Graphics object is disposed only after all drawing for this fleet is
                ' finished.
                m_Graphics.g.Dispose() '必ず最後
            End If
        Next

        ' Fleet power is computed for the fleet currently selected on this side.
        Call m_frm0.CalcFleetPow(pSide, m_Common.SelFi(pSide))
    End Sub


    Private Sub Pic_MouseDown(sender As Object, e As MouseEventArgs) Handles _
        iFl00.MouseDown, iFl01.MouseDown, iFl02.MouseDown, iFl03.MouseDown, iFl04.MouseDown, iFl05.MouseDown,
        iFl06.MouseDown, iFl07.MouseDown, iFl08.MouseDown, iFl09.MouseDown, iFl10.MouseDown, iFl11.MouseDown,
        iFl12.MouseDown, iFl13.MouseDown, iFl14.MouseDown, iFl15.MouseDown, iFl16.MouseDown, iFl17.MouseDown
        Call m_Common.SetClDr(clDr(0), e)

        ' Characters from position 4 of a name such as iFl07 give "07", which converts to 7.
        drID = Mid(sender.name, 4)
        m_Common.SelFi(m_Common.SelSide) = drID

        Call Pic_MDown()

    End Sub

    ''' <summary>
    ''' Starts a drag on picture drID, which the caller must set first.
    ''' </summary>
    Public Sub Pic_MDown()
        drFlg = 1
        Dim pBu As PictureBox = oBu(drID)

        Call m_Utility.Get_ObjLT(motoPos, pBu)

        sp = Cursor.Position
        cp = Me.PointToClient(sp)

        ' Stores the centre-minus-cursor offset; for example, grabbing 10 pixels left of centre
        ' gives shP.x = 10.
        shP.x = pBu.Left + pBu.Width * 0.5 - cp.X
        shP.y = pBu.Top + pBu.Height * 0.5 - cp.Y
        shby = 1

        m_Music.se_Sya()
        lInfo.Visible = False
    End Sub


    Private Sub Pic_MouseMove(sender As Object, e As MouseEventArgs) Handles _
        iFl00.MouseMove, iFl01.MouseMove, iFl02.MouseMove, iFl03.MouseMove, iFl04.MouseMove, iFl05.MouseMove,
        iFl06.MouseMove, iFl07.MouseMove, iFl08.MouseMove, iFl09.MouseMove, iFl10.MouseMove, iFl11.MouseMove,
        iFl12.MouseMove, iFl13.MouseMove, iFl14.MouseMove, iFl15.MouseMove, iFl16.MouseMove, iFl17.MouseMove
        ' A right-button move only hides the info label.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            lInfo.Visible = False
        ElseIf m_Utility.reTiming(3) = True Then
            Exit Sub
        Else
            Me.DoubleBuffered = True
            sp = Cursor.Position
            cp = Me.PointToClient(sp)
            ' With no drag, the picture under the pointer is raised and its fleet information is
            ' shown next to the cursor.
            If drFlg = 0 Then
                Dim fi As String = m_Utility.fRight(sender.name, 2)
                m_Common.SelSide = m_Common.SelSide
                drID = CInt(fi)


                If Front <> drID Then
                    oBu(drID).BringToFront()
                    Front = drID
                    '他とかぶってたらシャ
                    For i = 0 To UBound(oBu) Step 1
                        ' Plays a sound once for each other picture that overlaps the raised one.
                        If m_Utility.ObjColli(oBu(drID), oBu(i)) = True And drID <> i Then
                            m_Music.se_Sya()
                        End If
                    Next

                End If
                Dim pStr As String = ""
                Dim AUi As Long



                With m_Data.ffiFD(m_Common.SelSide, drID)
                    ' Text is the fleet name, then on a new line the flagship's title and name
                    ' when the first unit place is filled.
                    Call m_Utility.stKa(pStr, m_Common.retFNoName(.A_FNo, "艦隊"))

                    AUi = m_Common.rAUIDtoAi(.AUID(0))
                    If AUi > -1 Then
                        Call m_Utility.stKa(pStr, m_Utility.NL(1))
                        Call m_Utility.stKa(pStr, m_Common.retOfName_2(0, 1, ""))
                        Call m_Utility.stKa(pStr, m_Common.retName_AUID(.AUID(0), 1, ""))
                    End If
                End With



                lInfo.Text = pStr


                lInfo.Visible = False
                lInfo.BringToFront()
                Me.DoubleBuffered = True

                ' Places the label 20 pixels below the cursor, then keeps it 3 pixels inside the
                ' form.
                m_Utility.SetObj(lInfo, cp.X, cp.Y, 0, 20)
                m_Common.ObjInArea(lInfo, Me, 3, 3)
                lInfo.Visible = True
            Else
                lInfo.Visible = False
                ' Keeps the grab offset while following the cursor.
                oBu(drID).left = cp.X - oBu(drID).width * 0.5 + shP.x * shby
                oBu(drID).top = cp.Y - oBu(drID).height * 0.5 + shP.y * shby

                m_Utility.sJo(shby, 0.99)

                ' Every picture, not only the dragged one, is kept inside the form during a drag.
                For i = 0 To UBound(oBu)

                    If drID <> i Then
                        Call f14_Coli_Move(drID, i)
                    End If
                    m_Common.ObjInArea(oBu(i), Me, 3, 3)
                Next


            End If


        End If

    End Sub


    Public Sub f14_Coli_Move(pI As Integer, peI As Integer)
    End Sub


    '空欄 index から番号検索 True:空番号 False：既に居る
    Public Sub SagasuAkiI()
        ' Looks for an empty slot; with several, AkiI ends on the last one.
        Dim AkiFlg As Integer = 1


        For i = 0 To 4

            If m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(i).FID = -1 Then
                AkiFlg = 0
                AkiI = i
            End If
        Next

        ' If no slot is empty, AkiFlg stays 1 and AkiI keeps its earlier value before both go to
        ' sPlMod with modulus 5.
        Call m_Math.sPlMod(AkiI, AkiFlg, 5)
    End Sub

    '今何番か
    Public Function Sagasu_ffiAlloDtoDrIDwo() As Integer

        ' Returns drID when that fleet holds a slot, else -1.
        Dim FiNo As Integer = -1
        Sagasu_ffiAlloDtoDrIDwo = -1

        For i = 0 To 4
            FiNo = m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(i).FID

            ' Side effect: AkiI becomes the slot of drID, for example slots 3, -1, 7 with drID = 7
            ' give AkiI = 2.
            If FiNo = drID Then
                '居たぞー
                Sagasu_ffiAlloDtoDrIDwo = FiNo
                '一番近いアキID
                AkiI = i
                Exit For
            End If
        Next

    End Function


    '次に近い空き
    Public Function Sagasu_AkiINextFI() As Integer
        ' Returns 0 when every slot read is empty.
        Sagasu_AkiINextFI = 0

        Dim FiNo As Integer = -1
        For i = 0 To 4
            ' AkiI is rewritten each pass and is left on the slot that was returned.
            AkiI = (AkiI + i) Mod 5
            FiNo = m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(AkiI).FID
            If FiNo <> -1 Then
                Sagasu_AkiINextFI = FiNo
                Exit For
            End If
        Next

    End Function

    '所定STAGEにFIを入れる
    'rGoFi リストビュー反映用アレグラ
    Public Sub SetGoFleet(pGoFi As Integer, pFleetI As Integer, Optional ByRef rGoFi As Integer = -1)
        '元居た座標消す
        If pFleetI > -1 Then
            ' A fleet may hold only one slot, so its old slot is cleared first and reported
            ' through rGoFi.
            For fj = 0 To 4
                With m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(fj)

                    If .FID = pFleetI Then
                        .FID = -1
                        rGoFi = fj
                    End If
                End With
            Next
        End If

        ' Passing pFleetI = -1 just empties slot pGoFi.
        m_Data.ffiAlloD(m_Common.SelSide, m_Common.GC.SelStage).Dat(pGoFi).FID = pFleetI

    End Sub


    ''' <summary>
    ''' Settles a drop: right button sends the fleet home and frees its slot, left button assigns,
    ''' swaps or returns it depending on where the centre lands.
    ''' </summary>
    Private Sub Pic0_MouseUp(sender As Object, e As MouseEventArgs) Handles _
        iFl00.MouseUp, iFl01.MouseUp, iFl02.MouseUp, iFl03.MouseUp, iFl04.MouseUp, iFl05.MouseUp,
        iFl06.MouseUp, iFl07.MouseUp, iFl08.MouseUp, iFl09.MouseUp, iFl10.MouseUp, iFl11.MouseUp,
        iFl12.MouseUp, iFl13.MouseUp, iFl14.MouseUp, iFl15.MouseUp, iFl16.MouseUp, iFl17.MouseUp
        Call m_Common.SetClDr(clDr(1), e)

        If e.Button = Windows.Forms.MouseButtons.Right Then
            '自動でいれて終わり
            m_Music.se_Gasyan()
            ' Sets AkiI to the fleet's slot, which the next line empties.
            Dim aruFi As Integer = Sagasu_ffiAlloDtoDrIDwo()

            If aruFi > -1 Then
                SetGoFleet(AkiI, -1)
                oBu(aruFi).BringToFront()
                Front = aruFi
            End If

            ' Hidden during the move back home, then shown again.
            oBu(drID).visible = False
            m_Utility.setObjPos_PosGaCe(oBu(drID), prFlPos(drID), m_Common.dPos)

            oBu(drID).visible = True


            ' Clearing the drag state here sends the right-button case straight to the redraw
            ' below.
            drFlg = 0
            drID = -1
        End If

        If drFlg = 0 Then

            f_10First.FirstReDispAll()
        Else

            ' The drop is judged by the picture centre, not by the cursor.
            Dim pBu As PictureBox = oBu(drID)

            Dim kCen As m_3DMapJikken.vXyz
            kCen.x = pBu.Left + pBu.Width * 0.5
            kCen.y = pBu.Top + pBu.Height * 0.5

            Dim minj As Integer

            '出撃部隊内にいるかー
            If m_Common.fObjInPos(kCen, iWaku) Then

                '更に出撃艦隊内にいるかー
                Dim FlgSet As Boolean = True '入れ替えが発生したかどうか
                For ri = 0 To UBound(oGoFl)
                    If m_Common.fObjInPos(kCen, oGoFl(ri)) Then
                        Call m_Utility.HaichiCe(pBu, oGoFl(ri), 1, 0, 0)

                        minj = -1

                        ' minj gets the slot the fleet left, or -1 if it had none.
                        Call SetGoFleet(ri, drID, minj)

                        '他の艦隊がいればそれは元に戻す
                        For rj = 0 To UBound(oBu) Step 1
                            ' Any other picture under the drop point is displaced, for example
                            ' slots 3, -1, 7: dropping 7 on slot 0 gives 7, -1, 3, a swap.
                            If rj <> drID And m_Common.fObjInPos(kCen, oBu(rj)) Then
                                If minj > -1 Then

                                    SetGoFleet(minj, rj)
                                    Call m_Utility.HaichiCe(oBu(rj), oGoFl(minj), 1, 0, 0)
                                Else
                                    '空きが無いときは本来の位置に戻す
                                    m_Utility.setObjPos_PosGaCe(oBu(rj), prFlPos(rj), m_Common.dPos)
                                End If
                            End If

                        Next
                        ' Marks that a slot took the fleet, so it is not sent home below.
                        FlgSet = False
                        m_Music.se_Gasyan()
                    End If
                Next

                ' Inside the frame but on no slot, the picture returns home and no slot is changed
                ' here.
                If FlgSet = True Then
                    m_Utility.setObjPos_PosGaCe(pBu, prFlPos(drID), m_Common.dPos)
                    m_Music.se_Gasyan()
                End If


            Else
                ' Dropped outside the frame: the fleet leaves its slot, if it held one.
                '空いている枠を当てる
                If AkiI > -1 Then

                    ' The search must run first, because it puts the fleet's slot into AkiI.
                    If Sagasu_ffiAlloDtoDrIDwo() > -1 Then SetGoFleet(AkiI, -1)
                    '本来の位置に戻す
                    m_Utility.setObjPos_PosGaCe(pBu, prFlPos(drID), m_Common.dPos)
                    m_Music.se_Gasyan()
                End If
            End If


            drFlg = 0
            drID = -1

            ' Keeps the first 18 pictures inside the form after the drop.
            For j = 0 To 17
                m_Common.ObjInArea(oBu(j), Me, 3, 3)
            Next

            f_10First.FirstReDispAll()
        End If

    End Sub

    Private Sub f_14dispatch_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        lInfo.Visible = False
    End Sub

    Private Sub iWaku_MouseMove(sender As Object, e As MouseEventArgs) Handles iWaku.MouseMove
        lInfo.Visible = False
    End Sub

    ''' <summary>
    ''' The close button and a right click on the form both end through ME_DISPOSE.
    ''' </summary>
    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        ME_DISPOSE()
    End Sub

    ''' <summary>
    ''' Reruns the whole setup, rebuilding layout and pictures from the current data.
    ''' </summary>
    Private Sub dBu_Click(sender As Object, e As EventArgs) Handles dBu.Click
        Call StartSettei()
    End Sub

    Private Sub f_14dispatch_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        ME_DISPOSE()
    End Sub
End Class
