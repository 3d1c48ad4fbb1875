' A partial battle form that links several screen areas through shared fields on GC. The mouse
' wheel changes GC.Dfby, the zoom value, and a clicked fleet name moves GC.DGen before a redraw.
' When the form is first shown, the timer stays off and pr_TutoFlg stays set while the tutorial
' and the enemy-sighting message run. The time bar, SpeedKagen and the retreat button all set
' GC.TimerInterval and bTimer, and the value C_TimMax means the timer is stopped. The right-hand
' panels follow the 0/1 pin flags on GC, and the formation view draws the fleet chosen by clJFNo
' into iJin.
Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

#Region "変数宣言"


    '************************************************* Class 2


#End Region

    Private Sub f_20Battle_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        ' pr_TutoFlg is True only while the Shown handler runs its tutorial and sighting messages,
        ' so zooming is ignored during that time.
        If pr_TutoFlg = True Then Exit Sub

        Dim tb As vXyz, pPos As vXyz
        sKaPos(pPos, disPos, -1)
        pPos = fJoPos(pPos, pr_1_Dfby)

        tb = fKaPos(pPos, GC.DGen, 1)     'ジェネに対していくつ相対しているか取得

        ' The view centre is reset to AnchorD.Pos before the zoom changes, so the zoom does not
        ' keep the earlier GC.DGen.
        GC.DGen = AnchorD.Pos

        ZMax = 2.25
        ZMin = 0.05
        ' One wheel notch (Delta 120) adds -0.06. Rolling forward lowers Dfby, for example from
        ' 1.0 to 0.94, and rolling back raises it. The result is then passed to rMinMax with the
        ' bounds 0.05 and 2.25.
        GC.Dfby += e.Delta * -0.0005
        rMinMax(GC.Dfby, ZMin, ZMax)

        ' The values that depend on Dfby and the view centre are recomputed before comGifDispBef
        ' and l2Disp redraw.
        Dfby_Izon()
        DGenTotonoe()

        comGifDispBef()

        l2Disp()

    End Sub

#Region "RightViews"


    Private Sub iKirikae_Click(sender As Object, e As EventArgs) Handles iKirikae0.Click
        Kirikae()
    End Sub

    Private Sub Kirikae()
        ' Tag flips between 0 and 1 on each call. The button's current image then moves into
        ' iZoom0.
        iKirikae0.Tag = 1 - iKirikae0.Tag
        Dim oldZoom As Image = iZoom0.BackgroundImage
        iZoom0.BackgroundImage = iKirikae0.BackgroundImage
        ' The old zoom image is disposed only after iZoom0 holds its new image, so the control
        ' never shows a disposed image.
        If oldZoom IsNot Nothing Then oldZoom.Dispose()

        ' Tag 0 loads turn.gif at height 30, and Tag 1 loads zoomG.gif at height 45. A fresh file
        ' image is needed because the previous button image now belongs to iZoom0.
        If iKirikae0.Tag = 0 Then
            iKirikae0.BackgroundImage = Image.FromFile("Gazo/turn.gif")
            iKirikae0.Height = 30
        Else
            iKirikae0.BackgroundImage = Image.FromFile("Gazo/zoomG.gif")
            iKirikae0.Height = 45
        End If

    End Sub

#End Region

#Region "Timer"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTimer.Tick

        A00_bTimer_ActiveCount()

        Me_SomeCount()

    End Sub

    Private Sub Me_SomeCount()
        ' pr_bjCnt goes down by one on each tick until it reaches zero, so it counts timer ticks.
        If pr_bjCnt > 0 Then sKa(pr_bjCnt, -1)
    End Sub

#End Region


#Region "Hakken"

    Function getNanjiNoHougaku(ByVal pAng As Single) As String
        ' The angle goes through reCutN with step 30, and integer division by 30 picks the clock
        ' index for SCW. For example, 95 gives 95 \ 30 = 3. With a Single operand, \ rounds to a
        ' whole number before it divides.
        Dim iR As Single = reCutN(pAng, 30, 0) \ 30
        getNanjiNoHougaku = SCW(iR) & "時"
    End Function


#Region "0：発見"

    Function GetStrHakken(ByVal pn As Integer) As String
        Dim s As String = ""
        ' A value outside 0 to 3 matches no case, so the caller gets an empty string.
        Select Case pn
            Case 0
                s = "敵艦隊　発見！"

            Case 1
                s = "敵艦隊　補足しました。"

            Case 2
                s = "レーダーに反応あり。"

            Case 3
                s = "偵察隊から入電！"

        End Select
        Return s
    End Function

#End Region

#End Region

    Private Sub f_20Battle_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim uk As Long = System.GC.GetTotalMemory(False)

        ' The timer is held off while the modal messages are open, and it is restarted at the end
        ' only if the saved interval is below C_TimMax.
        bTimer.Enabled = False

        pr_TutoFlg = True

        ControlBox = False
        paVs.Visible = False
        paCom.Visible = False

        ' The second tutorial runs only while GC.tFlg(2) is still 0.
        If GC.tFlg(2) = 0 Then Tutorial_2()

        HakkenHoukoku()

        pr_TutoFlg = False

        ControlBox = True
        ' Both panels come back in the state saved by their pin flags. A flag of 1 shows the
        ' panel.
        paVs.Visible = (GC.A_PinVS = 1)
        paCom.Visible = (GC.A_PinCom = 1)

        If GC.TimerInterval < C_TimMax Then
            lCTime.Text = GC.TimerInterval
            bTimer.Enabled = True
            bTimer.Interval = GC.TimerInterval
        End If


    End Sub

    Private Sub HakkenHoukoku()
        Tuto_Zoom(-1)

        ' 99999 is the starting "nearest" distance. If no unit on the other side is found, the
        ' message reports that distance with bearing 0.
        Dim pTeki As Long = 99999
        Dim pN As Integer = 0
        Dim pC As Integer
        Dim mDir As Single
        Dim pD As Long
        Dim pR As Single
        Dim sn As String = ""
        Dim sr As String
        Dim sj As String = GetStrHakken(rRndCI(3, 0))
        pN = 0
        pTeki = 99999
        ' Index 0 of UCoi0 is not scanned. Each entry's st gives the unit that is compared with
        ' UD(0).
        For j As Integer = 1 To UBound(UCoi0)
            pC = UCoi0(j).st
            If UD(pN).A_Side <> UD(pC).A_Side Then
                Xy1_2toAngle_Pos(UD(pN).oVec.Vec.Now, UD(pC).oVec.Vec.Now, mDir, pD)
                If pTeki > pD Then
                    pTeki = pD
                    pR = mDir
                End If
            End If
        Next
        ' The distance is divided by 100 and rounded to one decimal for display in 光秒.
        Dim pKm As Single = fRound(pTeki / 100, 1)

        ' The bearing is made relative to the heading of UD(0) and then wrapped with 360, so the
        ' clock direction is measured from the ship's own facing.
        sPlMod(pR, -UD(pN).oVec.Vec.Ang, 360)
        sreMod(pR, 360)

        sr = getNanjiNoHougaku(pR)

        stKa(sn, sj & NL(2))

        stKa(sn, "距離 " & pKm & "光秒　" & sr & "の方角！")

        fMsg.StartPosition = FormStartPosition.Manual
        ' The message box is placed near the lower left of this form. StartPosition is then set
        ' back to CenterScreen so that later messages are centred again.
        fMsg.Top = Top + Height - fMsg.Height * 1.1
        fMsg.Left = Left + fMsg.Width * 0.1
        Show_fMsg(sn, 0, 0, -1, -1, "001", 0, "", 1, "")
        fMsg.StartPosition = FormStartPosition.CenterScreen

        Tuto_Zoom(1)
    End Sub


    Private Sub plName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The last character of the sender's name is the index into UCoi0. It is converted from a
        ' string, so this works only for names ending in one digit.
        Dim s As String = fRight(sender.name, 1)

        GC.DGen = UD(UCoi0(s).st).oVec.Vec.Now

        comGifDispBef()


    End Sub

    Private Sub chkFInfo_CheckedChanged(sender As Object, e As EventArgs) Handles chkFInfo.CheckedChanged
        ChkColorSet()
    End Sub

    Private Sub chkMark1_CheckedChanged(sender As Object, e As EventArgs) Handles chkMark1.CheckedChanged
        ChkColorSet()
    End Sub
    Public Sub ChkColorSet()
        ' A checked box gets AColor(0), and an unchecked box gets AColor(2).
        Dim p As Integer = 2
        If chkFInfo.Checked Then p = 0
        chkFInfo.BackColor = AColor(p)
        p = 2

        If chkMark1.Checked Then p = 0
        chkMark1.BackColor = AColor(p)

    End Sub

    Public Sub DispData()

        VsDisp_Com()
        DispTime()

    End Sub

    Public Sub VsDisp_Com()

        DoubleBuffered = True
        ' CountAllShips runs first so that FlSide and FlShips hold current totals before the bars
        ' and labels are built.
        CountAllShips()
        Dim FCount As Long

        Dim buf(1) As String

        FCount = FlSide(0, 1) + FlSide(1, 1)

        SenkyouDisp()

        For fn As Integer = 0 To 1
            prlF(fn).Text = ReConma(FlSide(fn, 1), "隻", 0)


            For z As Integer = 0 To 4
                Dim iy As Single = reBarWidth_Bef(FlShips(fn, z, 1), prPFn_wMax)

                If z <> 0 Then
                    prIFB(fn, z).Width = iy
                End If

                ' Side 0 bars stack leftward from the right edge of prPFw(0), and side 1 bars
                ' stack rightward from bar 0. For example, with a width of 200 and bars 50 and 30
                ' wide, side 0 gets Left values 150 and 120.
                If fn = 0 Then
                    If z = 0 Then
                        prIFB(fn, z).Left = prPFw(fn).Width - iy
                        prIFB(fn, z).Width = iy
                    End If
                    If z <> 0 Then
                        prIFB(fn, z).Left = prIFB(fn, z - 1).Left - iy
                    End If
                Else
                    If z = 0 Then
                        prIFB(fn, z).Width = iy
                    End If
                    If z <> 0 Then
                        prIFB(fn, z).Left = prIFB(fn, z - 1).Left + prIFB(fn, z - 1).width
                    End If
                End If

                prlFn(fn, z).Text = ReConma(FlShips(fn, z, 1), "隻", 0)


            Next

        Next

    End Sub

    Public Sub DispTime()

        ' lTDrFlg 0 shows the current battle time. Any other value shows the battle start time.
        If lTDrFlg = 0 Then
            dTime = GC.BNowTime
            dTimStr = "現在時刻"
        Else
            dTime = GC.BattleStart
            dTimStr = "開戦時刻"
        End If

        lTime1.Text = dTimStr & "　" & RetYMD(dTime, GC.PSide) & "　" & retTime(dTime, "HHmm時")

    End Sub

    Private Sub TimBar_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimBar.MouseDown
        ' drFlg stays 1 from mouse down until mouse up, and MouseMove acts only while it is set.
        drFlg = 1
        SetClDr(clPos(0), e)
    End Sub

    Private Sub TimBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimBar.MouseMove

        If drFlg <> 1 Then Exit Sub

        SetClDr(clPos(1), e)

        Dim px As Integer
        px = e.X
        ' The lower bound is C_TimMin converted to pixels. For example, a 200-pixel bar and a
        ' C_TimMax of 1000 give 5 ms per pixel, so C_TimMin 50 becomes 10 pixels.
        rMinMax(px, C_TimMin / (C_TimMax / TimBar.Width), TimBar.Width * C_TimMax)
        TimBarDisp(px)
    End Sub

    Private Sub TimBar_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimBar.MouseUp
        SetClDr(clPos(1), e)

        Dim px As Integer
        px = e.X

        rMinMax(px, C_TimMin / (C_TimMax / TimBar.Width), TimBar.Width * C_TimMax)

        TimBarDisp(px)
        crDrReset(clPos, e)
        ' The drag ends only after the final position has been drawn and applied.
        drFlg = 0
    End Sub

    Private Sub TimBarDisp(ByVal pX As Single)

        With TimBar
            Dim po As New vXyz
            Dim ks As Integer = pX
            Dim tKs As Integer = .Height

            ' The bar and knob are drawn into a new bitmap on each call. The images loaded from
            ' file are disposed once drawing is done.
            Dim bmp2 As New Bitmap(.Width, .Height)
            g = Graphics.FromImage(bmp2)
            Dim iBar As Image = Image.FromFile("Gazo/Bar2_10.gif")
            Dim iKnobU As Image = Image.FromFile("Gazo/knob.gif")

            GDraw_SimplePos_W3(g, ks, iBar, tKs)

            po.X = ks
            po.Y = .Height * 1.0! / 2
            ' The knob's x is kept inside the bar, and lb scales the knob to the bar's height.
            rMinMax(po.X, 0, TimBar.Width - 4)

            Dim lb As Single = tKs / (iKnobU.Height)
            GDraw_Custam_Pos(g, po, iKnobU, lb, False)
            g.Dispose()
            iBar.Dispose()
            iKnobU.Dispose()

            Dim oldImg As Image = .Image
            .Image = bmp2
            ' The old image is disposed after the swap so that TimBar never holds a disposed
            ' image.
            If oldImg IsNot Nothing Then oldImg.Dispose()

            ' The pixel position becomes an interval by multiplying by C_TimMax per pixel. ks is
            ' an Integer, so the product is rounded before it is clamped.
            ks = ks * (C_TimMax / TimBar.Width)
            rMinMax(ks, C_TimMin, C_TimMax)

            GC.TimerInterval = ks


            ' Reaching C_TimMax stops the battle timer and shows C_Stop instead of a number.
            If ks < C_TimMax Then
                bTimer.Enabled = True
                bTimer.Interval = ks
                lCTime.Text = ks

            Else
                lCTime.Text = C_Stop
                bTimer.Enabled = False
            End If

        End With

    End Sub

    Private Sub buT0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpeedKagen(-1)
    End Sub

    Private Sub buT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpeedKagen(1)
    End Sub

    Public Sub SpeedKagen(Optional ByVal pFlg As Integer = 0)
        Dim iNow As Integer = GC.TimerInterval
        Dim iMat As Integer
        ' Each step is one fifth of C_TimMax. With a C_TimMax of 1000, pFlg +1 moves 400 to 600
        ' (slower) and -1 moves it to 200. pFlg 0 only redraws the current value.
        Dim iTan As Integer = C_TimMax / 5

        iMat = iNow + iTan * pFlg

        rMinMax(iMat, C_TimMin, C_TimMax)

        TimBarDisp(TimBar.Width * (iMat / C_TimMax))
        lCTime.Text = iMat

        ' TimBarDisp has already set the interval from a rounded pixel value. The exact iMat then
        ' replaces it so that the step stays exact.
        GC.TimerInterval = iMat
        If GC.TimerInterval = C_TimMax Then
            lCTime.Text = C_Stop
            bTimer.Enabled = False
        Else
            bTimer.Enabled = True
            bTimer.Interval = iMat
        End If
    End Sub

    Private Sub bu_runaway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu_runaway.Click
        ' The timer is paused while the confirmation box is open and resumed afterwards unless the
        ' interval means stopped.
        bTimer.Enabled = False
        Dim mS As String = ""
        stKa(mS, "全軍に戦場離脱を命じます。")
        stKa(mS, NL(2))
        sKa(mS, "撤退後、予期せぬ損失を生じる可能性があります。それでも撤退してよろしいですか？")

        Show_fMsg(mS, 1, 1, -1, -1, "001", 0, "", 1, "")
        If GC.TimerInterval < C_TimMax Then bTimer.Enabled = True

        ' rOkFlg 2 ends the handler here, so the retreat count and flags change only when the
        ' retreat is confirmed.
        If fMsgP.rOkFlg = 2 Then Exit Sub
        sKa(GC.A_TettaiCnt, 1)
        bTimer.Enabled = False
        mS = ""
        stKa(mS, "全軍、戦場からの離脱を開始します！")
        Show_fMsg(mS, 0, 0, -1, -1, "001", 0, "", 1, "")
        B_TettaiFlg = 1

        ' After the announcement, the game time is advanced with 3. This form and f_22MMap are
        ' then disposed before f_10Show runs.
        Call Pub_GCTIME_DateADD(3)

        Dispose()
        f_22MMap.Dispose()

        f_10Show()

    End Sub

#Region "その他ボタン"

    Private Sub iPin_Click(sender As Object, e As EventArgs) Handles iPin.Click
        ' 1 - value flips the pin between 0 and 1.
        GC.A_PinVS = 1 - GC.A_PinVS
        set_Pin(iPin, GC.A_PinVS)
        se_Kati()

    End Sub

    Private Sub set_Pin(pObj As Object, pN As Integer)
        pObj.BackgroundImage = G_Pin(pN)
        ' Pin 1 gives AColor(0), and pin 0 gives AColor((1 - 0) * 2), which is AColor(2).
        pObj.BackColor = AColor((1 - pN) * 2)
    End Sub

    Private Sub iPin_Com_Click(sender As Object, e As EventArgs) Handles iPin_Com.Click
        GC.A_PinCom = 1 - GC.A_PinCom
        set_Pin(iPin_Com, GC.A_PinCom)
        se_Kati()

    End Sub

    Public Sub PaComChange(pFlg As Integer)
        ' A nonzero pFlg makes the panel visible, and the pin flag takes the same value, so
        ' right-click changes both visibility and pin together.
        paCom.Visible = pFlg
        GC.A_PinCom = pFlg
        set_Pin(iPin_Com, GC.A_PinCom)
    End Sub

    Public Sub PaVSChange(pFlg As Integer)
        paVs.Visible = pFlg
        GC.A_PinVS = pFlg
        set_Pin(iPin, GC.A_PinVS)
    End Sub

    Private Sub paVs_MouseUp(sender As Object, e As MouseEventArgs) Handles paVs.MouseUp
        If e.Button = MouseButtons.Right Then
            PaVSChange(1 - GC.A_PinVS)
        End If
    End Sub

    Private Sub paCom_MouseUp(sender As Object, e As MouseEventArgs) Handles paCom.MouseUp
        If e.Button = MouseButtons.Right Then
            PaComChange(1 - GC.A_PinCom)
        End If
    End Sub

    Private Sub buJ_Click(sender As Object, e As EventArgs) Handles buJ.Click
        VisiJin()
    End Sub

    Public Sub iJinPosSet()
        Dim po As Integer
        If paCom.Visible Then
            po = paCom.Top
        Else
            po = ClientSize.Height
        End If

        ' The bottom edges of paJin and iJBook are lined up with the top of paCom when it is
        ' visible, or with the bottom of the client area otherwise.
        paJin.Top = po - paJin.Height
        iJBook.Top = po - iJBook.Height

    End Sub

#End Region


#Region "陣形"

    Private Sub VisiJin()
        se_Qui("402", 1)

        ' If no fleet is chosen, side 0 fleet 0 is used.
        If clFNo = -1 Then
            clFNo = 0
            clSide = 0
        End If

        ' clJFNo is kept in mm_clrFno, and VisiJin_tf copies it back, so the fleet shown in the
        ' formation view stays the same.
        mm_clrFno = clJFNo

        prSelFn = clFNo
        prSelSide = clSide

        jFnReset(clSide)
        ResetjFnClick()

        VisiJin_tf(True)

        If prSelFn > -1 Then
            ' Side and fleet are joined with &, so side 1 and fleet 3 give "13".
            prM_Sel = prSelSide & prSelFn

            If paJin.Visible And clSide > -1 Then
                DispJin()
            End If
        End If

    End Sub

    Public Sub jFnReset(ByVal pSide As Integer)

        ' All prjFn entries up to the second bound of prIFn are hidden first. Then only the fleets
        ' of pSide are shown, each with its own bar image.
        For z As Integer = 0 To UBound(prIFn, 2)
            prjFn(z).visible = False
        Next

        For z As Integer = 0 To UBound(FD)
            If pSide = FD(z).A_Side Then
                prjFn(FD(z).A_FNo).BackgroundImage = GFBar(pSide, FD(z).A_FNo)
                prjFn(FD(z).A_FNo).visible = True
            End If
        Next


    End Sub

    Public Function GetInFNo() As Integer
        ' 0 is returned for every call.
        Return 0
    End Function

#Region "翌陣画面"

    Public Sub VisiJin_tf(ByVal pflg As Boolean)
        paJin.Visible = pflg
        iJBook.Visible = pflg

        se_Pyui()

        clJFNo = mm_clrFno

        If pflg = True Then
            DispJBook()
            DispJin()
            FaceVisiFalse()
            FaceDisp(mm_clrFno)
        Else
            FaceVisiFalse()
        End If

    End Sub


    Private Sub FaceVisiFalse()
        For z As Integer = 0 To 5
            oFace(z).Visible = False
        Next
        lFleetJ.Visible = False
        iSide.Visible = False
    End Sub

    ''' <summary>
    ''' Each of the 6 AUID slots is mapped with rAUIDtoAi. A slot that gives -1 is skipped.
    ''' </summary>
    Private Sub FaceDisp(ByVal prFNo As Integer)
        Dim pAi As Long
        Dim pIcFAi As Long
        Dim oldi As Integer = 0

        For a As Integer = 0 To 5
            pAi = rAUIDtoAi(FD(prFNo).AUID(a))

            If pAi > -1 Then
                If a = 0 Then pIcFAi = pAi
                oFace(a).BackgroundImage = GFace(pAi)
                oFace(a).Visible = True
                If a > 0 Then
                    ' Each shown face after the first is placed by HaichiYosumi relative to the
                    ' face shown last, so gaps from skipped slots close up.
                    HaichiYosumi(oFace(a), oFace(oldi), 13, 0, 0)
                    oldi = a
                End If
            End If
        Next

        ' The fleet name uses the face in slot 0. If that slot is empty, pIcFAi stays 0.
        lFleetJ.Text = retSideFnoName(clSide, FD(prFNo).A_FNo, 2) & " " & retName_Ai(pIcFAi, 4) & "艦隊"
        iSide.BackgroundImage = GSideM(FD(prFNo).A_Side)


        HaichiYosumi(iSide, iFace0, 6, 0, 0)
        HaichiYosumi(lFleetJ, iSide, 6, 0, 0)
        lFleetJ.Visible = True
        iSide.Visible = True

    End Sub

#Region "陣形画像"
    Public Sub DispJin()
        Dim bmp As Bitmap = New Bitmap(iJin.Width, iJin.Height)
        ' Unit positions are scaled by the ratio of this iJin to the iJin on f_11Hensei, because
        ' relPos is laid out for the other screen's size.
        Dim jb As Single = iJin.Width / f_11Hensei.iJin.Width

        Dim ShipFg(2) As Integer

        g = Graphics.FromImage(bmp)
        ' p holds another screen's pen, which is left alone; a unit's own pen is disposed when the
        ' next unit makes one, and the last stays in p.
        Dim svP As Pen = p

        Dim fm As Integer = UCoi0(clJFNo).st
        Dim lm As Integer = fm + UCoi0(clJFNo).cnt

        Dim [iN] As Integer = 0

        For x As Integer = fm To lm
            With UD(x)

                JaPos([iN]) = fJoPos(UD(x).oVec.Vec.relPos, jb)
                sRoundPos(JaPos([iN]), 0)


                ' Units with no D_Ships(0) are not drawn. [iN] still advances for them, so JaPos
                ' stays lined up with x - fm.
                If .D_Ships(0) > 0 Then
                    If p IsNot svP Then p.Dispose()
                    ' The first drawn unit of each B_AtcNo gets colour set 0, and later ones get
                    ' set 1. ShipFg has slots 0 to 2, one for each B_AtcNo.
                    If ShipFg(.B_AtcNo) = 0 Then
                        ShipFg(.B_AtcNo) = 1
                        p = New Pen(JColor(.B_AtcNo, 0), 1)
                    Else
                        p = New Pen(JColor(.B_AtcNo, 1), 1)
                    End If
                    Dim fa As Single = 1


                    Dim pFlg As Boolean = True

                    ' When D_Ships(1) is 0, the ship is drawn faded at 0.4 with pFlg False.
                    If .D_Ships(1) = 0 Then
                        fa = 0.4
                        pFlg = False
                    End If

                    Common_GifDisp_Pos(g, GShip(GC.PSide, UD(x).B_SID), JaPos([iN]), 270, jb * 0.15, dPos, pFlg, fa, 1, 1, 1)

                End If
                sKa([iN], 1)
            End With

        Next

        g.Dispose()
        Dim oldJin As Image = iJin.Image
        iJin.Image = bmp
        ' The old formation image is disposed only after iJin holds the new bitmap.
        If oldJin IsNot Nothing Then oldJin.Dispose()

    End Sub

#End Region

#End Region

#End Region


End Class
