' Sets up and refreshes a fleet-organisation form for side SelSide. StartSettei drives the startup
' sequence. SetZero binds the control arrays and positions, Set_Slide lays out the two sliders,
' and Set_ShipsButton shows one button per owned ship type before the fleet totals are displayed.
' DispFleetPow sums one fleet's units into ship counts, crew, sortie cost and per-stat average,
' minimum and maximum, writes them to lFPow, and passes the averages to DispiFSpec, which draws
' them as a pie chart in iFSpec. These methods share state through m_Data and form fields such as
' f11_SID, pr_HaveShips and oBu_S, and several of them re-run CalcAllFleetData to refresh the
' remaining-stock figures.
Partial Public Class f_11Hensei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Packs the buttons so that slot hc shows the hc-th ship type with a nonzero C_Hoyuu(0), and
    ''' records that type's index in pr_HaveShips(hc), so unowned types leave no gap. The first
    ''' owned type becomes f11_SID(SelSide); if no type is owned, f11_SID keeps its earlier value
    ''' and buSID shows that type.
    ''' </summary>
    Public Sub Set_ShipsButton()
        Dim hc As Integer = 0
        For n As Integer = 0 To 5
            If m_Data.SMst1(SelSide, n).C_Hoyuu(0) <> 0 Then
                pr_HaveShips(hc) = n
                oBu_S(hc).backgroundimage = m_Data.GSCard(n)
                ' The panel height follows the last shown button, its bottom plus 4 pixels.
                panShips.Height = oBu_S(hc).top + oBu_S(hc).height + 4
                oBu_S(hc).visible = True
                If hc = 0 Then
                    f11_SID(SelSide) = n
                End If
                sKa(hc, 1)
            End If
        Next
        ' Buttons from slot hc upward have no owned type behind them and are hidden.
        For n As Integer = hc To 5
            oBu_S(n).visible = False
        Next
        buSID.BackgroundImage = m_Data.GSCard(f11_SID(SelSide))
        CalcAllFleetData()
    End Sub

    Public Sub StartSettei()
        Me.DoubleBuffered = True
        BGRandom(Me)
        ' SetZero must run first because it fills oBu_S from panShips, and Set_ShipsButton uses
        ' that array.
        SetZero()
        Set_Slide()
        Set_ShipsButton()
        CalcAllFleetData()
        DispSentai()

        CalcFleetPow(SelSide, SelFi(SelSide))
        DispFleetPow(SelSide, SelFi(SelSide))
    End Sub
    Public Sub DispFleetPow(pSide As Integer, pFi As Integer)
        'この艦隊の全能力値を簡単に見せる画面
        Dim ps As String = ""
        Dim ga() As Long, wa() As Long, aiOL As Long
        ReDim wa(5)
        Dim sS(3, 2) As Long
        Dim tg2 As Long = 0
        ReDim ga(3)
        Dim wt As Long, kouka As Long, kyuyo As Long, iitemp As Integer, MaxtempC As Integer
        Dim wfD As m_Data.fFleetData
        Dim wZsi() As Long
        ' Each row of sS holds a stat's minimum, maximum and running sum. The 10000 and 0 seeds
        ' are what the comparisons below start from when unit slot 0 is empty.
        For n As Integer = 0 To UBound(sS, 1)
            sS(n, 0) = 10000
            sS(n, 1) = 0
        Next
        ReDim wZsi(3)
        wfD = m_Data.ffiFD(pSide, pFi)
        For n As Integer = 0 To 9
            With wfD.UD(n)
                ' Only unit slots with ships count. Their figures come from the master row of the
                ' unit's ship type B_SID, with the ship count in C_Fleet(0) and crew per ship in
                ' C_Crew(0).
                If .D_Ships(0) > 0 Then
                    With m_Data.SMst1(pSide, .B_SID)
                        sKa(wt, .C_Fleet(0))
                        sKa(wa(wfD.UD(n).B_SID), .C_Fleet(0))
                        sKa(aiOL, .C_Fleet(0) * .C_Crew(0))
                        wZsi(0) = wfD.UD(n).C_Mobility
                        wZsi(1) = wfD.UD(n).C_AttackS
                        ' Defense enters at a tenth of its value, so its average, minimum and
                        ' maximum are all tenths.
                        wZsi(2) = wfD.UD(n).C_Defense * 0.1
                        wZsi(3) = wfD.UD(n).C_AttackL
                        ' Slot 0 sets the minimum and maximum directly. Other slots replace the
                        ' minimum where f_MinMax returns -1 and the maximum where it returns 1.
                        If n = 0 Then
                            For n2 As Integer = 0 To UBound(sS, 1)
                                sS(n2, 0) = wZsi(n2)
                                sS(n2, 1) = wZsi(n2)
                                sKa(sS(n2, 2), wZsi(n2))
                            Next
                        Else
                            For n2 As Integer = 0 To UBound(sS, 1)
                                iitemp = f_MinMax(wZsi(n2), sS(n2, 0), sS(n2, 1))
                                If iitemp = -1 Then sS(n2, 0) = wZsi(n2)
                                If iitemp = 1 Then sS(n2, 1) = wZsi(n2)
                                sKa(sS(n2, 2), wZsi(n2))
                            Next
                        End If
                        sKa(MaxtempC, 1)
                        ' Cost is 5% of the unit cost per ship, so a cost of 200 with 10 ships
                        ' adds 100. kouka adds a tenth of rank 16's salary for each crew member.
                        sKa(tg2, .C_Cost(0) * 0.05 * .C_Fleet(0))
                        sKa(kouka, RMst(16).B_Salary(SelSide) * 0.1 * .C_Crew(0) * .C_Fleet(0))
                    End With
                End If
            End With
        Next
        ' With no units every sum is zero, so 10 only keeps the division defined and every average
        ' comes out 0.
        If MaxtempC = 0 Then MaxtempC = 10
        For n As Integer = 0 To UBound(sS, 1)
            ' Averages are per unit, not per ship, and use integer division: mobility values 30,
            ' 40 and 45 over 3 units give 115 \ 3 = 38.
            ga(n) = sS(n, 2) \ MaxtempC
        Next
        ' Officer pay adds a tenth of the rank salary for each of the six AUID slots that
        ' rAUIDtoAi maps to an index above -1.
        For n As Integer = 0 To 5
            Dim aAi As Long = rAUIDtoAi(wfD.AUID(n))
            If aAi > -1 Then
                sKa(kyuyo, RMst(AMst(aAi).B_RankID(SelSide)).B_Salary(SelSide) * 0.1)
            End If
        Next
        Dim Hosei As Single = wfD.D_Hosei(1)
        ' A D_Hosei(1) of 0 counts as 1 and leaves the cost undivided; costs totalling 120 with a
        ' Hosei of 1.5 give an NnS of 80.
        If Hosei = 0 Then Hosei = 1
        Dim NnS As Long = (tg2 + kouka + kyuyo) / Hosei
        Dim ks = ""
        stKa(ps, retSideFnoName(pSide, pFi, 0) & "")
        stKa(ps, "　" & ReConma(wt, "隻", 0) & NL(1))
        Dim bi As Integer = 0
        For n As Integer = 0 To 5
            If wa(n) > 0 Then
                ' Ship types are listed three per row, with a break before the fourth listed type.
                If bi = 3 Then stKa(ps, NL(1))
                stKa(ps, RetStr(m_Data.SMst1(SelSide, n).A_Name, 4, "　") & " " & RetStr(ReConma(wa(n), "", 0), 6, " ") & "隻　")
                sKa(bi, 1)
            End If
        Next
        stKa(ps, NL(1))
        stKa(ps, "　兵員　　" & GetYosan(aiOL, "", "名", True))
        stKa(ps, "　　出撃費用　　" & GetYosan(NnS, "万", rMoneyTani(SelSide, "", 0), True) & NL(1))
        For n As Integer = 0 To UBound(sS, 1)
            Select Case n
                Case 0
                    ks = "　機動力"
                Case 1
                    ks = "　　近距離攻撃"
                Case 2
                    ks = "　防御力"
                Case 3
                    ks = "　　遠距離攻撃"
            End Select
            stKa(ps, ks & " " & RetStr(ga(n), 3, " ") & " (" & RetStr(sS(n, 0), 3, " ") & "～" & RetStr(sS(n, 1), 3, " ") & ")")
            ' Stats appear two per line, mobility with short attack and then defense with long
            ' attack, each as average (min～max).
            If n Mod 2 = 1 Then stKa(ps, NL(1))
        Next
        stKa(ps, NL(1))
        CalcAllFleetData()
        DispiFSpec(ga)
        lFPow.Text = ps
    End Sub
    Private Sub CalcAllFleetData()
        ZansuuCount()
        DispZansuu()
        ' lBuS shows the remaining stock C_Hoyuu(2) over the owned count C_Hoyuu(0) for the
        ' selected type f11_SID(SelSide), after ZansuuCount and DispZansuu have refreshed the
        ' figures.
        lBuS.Text = m_Data.SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(2) & " " & NL(1) & "/" & m_Data.SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(0)
    End Sub
    ''' <summary>
    ''' Shows on each ship-type button the stock left of its type, C_Hoyuu(2) as ZansuuCount leaves it.
    ''' </summary>
    Public Sub DispZansuu()
        For hc As Integer = 0 To 5
            ' All six buttons get text, hidden ones too, from whatever pr_HaveShips holds for
            ' their slot.
            oBu_S(hc).Text = m_Data.SMst1(SelSide, pr_HaveShips(hc)).C_Hoyuu(2)
        Next
    End Sub
    ''' <summary>
    ''' Draws pPow as pie slices on a new bitmap the size of iFSpec. Each slice's angle is its share
    ''' of the total, and its radius grows with its own value.
    ''' </summary>
    Public Sub DispiFSpec(pPow() As Long)
        Dim bmp As Bitmap = New Bitmap(iFSpec.Width, iFSpec.Height)
        g = Graphics.FromImage(bmp)
        Dim flg As Boolean
        Dim a_left As Single
        Dim Aki As Single
        Dim wfg As Long
        Dim iBp() As Single
        Dim iBp2() As Single
        Dim cfgc() As Color
        Dim cfgc2() As Color
        SwapAB(pPow(2), pPow(3))
        sJo(pPow(1), 1.5)
        sJo(pPow(2), 1.5)
        Dim RCe As m_Common.PosEn
        Set_ObjtoLTWHCe(RCe, iFSpec)
        ' The centre is taken relative to the bitmap, at half its width and height, not from the
        ' control's place on the form.
        RCe.Ce.x = RCe.WH.x * 0.5
        RCe.Ce.y = RCe.WH.y * 0.5
        ReDim iBp(UBound(pPow))
        ReDim iBp2(UBound(pPow))
        wfg = 0
        For n As Integer = 0 To UBound(pPow)
            sKa(wfg, pPow(n))
        Next
        flg = True
        ' An all-zero total draws nothing: wfg becomes 1 only to keep the division defined, and
        ' flg turns the slices off, leaving a blank image.
        If wfg = 0 Then
            wfg = 1
            flg = False
        End If
        For n As Integer = 0 To UBound(pPow)
            ' The sweep is each value's share of 360 degrees; values 10, 20, 30 and 40 (sum 100)
            ' give 36, 72, 108 and 144.
            iBp(n) = pPow(n) / wfg * 360
        Next
        ' The first slice starts at 270 degrees, the top in GDI+'s clockwise angles, and each
        ' later slice starts where the previous one ended. For the sweeps above, the starts are
        ' 270, 306, 18 and 126.
        Aki = 270
        a_left = 0
        For n As Integer = 0 To UBound(pPow)
            iBp2(n) = (Aki + a_left) Mod 360
            Aki = iBp2(n)
            a_left = iBp(n)
        Next
        ReDim cfgc(3)
        ReDim cfgc2(3)
        ' Slice n is filled with the cfgc colour and outlined with the matching cfgc2 colour.
        cfgc(0) = AbiColor(3)
        cfgc(1) = AbiColor(4)
        cfgc(2) = AbiColor(1)
        cfgc(3) = AbiColor(5)
        cfgc2(0) = AbiColor2(3)
        cfgc2(1) = AbiColor2(4)
        cfgc2(2) = AbiColor2(1)
        cfgc2(3) = AbiColor2(5)
        Dim Rv As m_Common.PosEn
        For n As Integer = 0 To UBound(pPow)
            Dim N2 As Integer = 0
            If subA Then N2 = 4
            Dim Wt As m_3DMapJikken.vXyz = RCe.Ce
            Dim wi As Integer = iBp(n)
            Dim we As m_3DMapJikken.vXyz = fJoPos(Dxy(wi), N2)
            sKaPos(Wt, we, 1)
            ' Half the side of the slice's square: a 200-pixel-wide image (centre x 100) and a
            ' value of 80 give 100 × 80 × 0.00375 = 30, a 60-pixel square.
            Dim ba As Single = RCe.Ce.x * pPow(n) * 0.005 * 0.75
            Rv.LT.x = Wt.x - ba
            Rv.LT.y = Wt.y - ba
            Rv.WH.x = ba * 2
            Rv.WH.y = ba * 2
            ' Rv.Ce carries the start and sweep angles for FillPie and DrawPie here, not a centre
            ' point.
            Rv.Ce.x = iBp2(n)
            Rv.Ce.y = iBp(n)
            If flg = True Then
                Dim b As SolidBrush = New SolidBrush(cfgc(n))
                g.FillPie(b, Rv.LT.x, Rv.LT.y, Rv.WH.x, Rv.WH.y, Rv.Ce.x, Rv.Ce.y)
                b.Dispose()
                resetPen(p, cfgc2(n), 1)
                g.DrawPie(p, Rv.LT.x, Rv.LT.y, Rv.WH.x, Rv.WH.y, Rv.Ce.x, Rv.Ce.y)
            End If
        Next
        g.Dispose()
        ' The previous image is disposed before being replaced, so each redraw releases the old
        ' bitmap.
        If iFSpec.Image IsNot Nothing Then iFSpec.Image.Dispose()
        iFSpec.Image = bmp
    End Sub
    Public Sub SetDebObj()
        ' l1, l2 and lFlHosei are shown only when zPMode is 2 or more.
        Dim f As Boolean = zPMode >= 2
        l1.Visible = f
        l2.Visible = f
        lFlHosei.Visible = f
    End Sub
    Private Sub SetZero()
        SetDebObj()
        ' lpName and iInfo are moved to the form's right edge, outside the client area.
        lpName.Left = Width
        iInfo.Left = Width
        Ur = masuwh * 0.5
        JID = 0
        plPos.x = masuwh / 3
        plPos.y = -masuwh / 3
        pr_JShP.x = Ur
        pr_JShP.y = Ur
        With f_11gPos
            .Pos.x = iFace0.Width * 0.2
            .Pos.y = iFace0.Height - 10
            .by = 0.25
        End With
        SetJinLine()
        For n As Integer = 0 To 9
            JaPos(n).x = n
            JaPos(n).y = n
        Next
        FLN = Ret_FLN()
        SelJS = -1
        SelJA = -1
        ' Controls are looked up by name among the form's direct children, so controls named bu0
        ' upward must exist there. Buttons past FLN are hidden.
        For n As Integer = 0 To UBound(oBu)
            oBu(n) = Me.Controls("bu" & n)
            If n > FLN Then
                oBu(n).Visible = False
            End If
        Next
        ' iFa, lNa and lAbi must be filled here before iFace_BasyoSet places them.
        For n As Integer = 0 To UBound(iFa)
            iFa(n) = Me.Controls("iFace" & n)
            lNa(n) = Me.Controls("lN" & n)
            lAbi(n) = Me.Controls("lAbi" & n)
        Next
        Call iFace_BasyoSet()
        lpName.Left = Me.Width
        buSideClick(SelSide)
        ' oBu_S is filled from panShips last; Set_ShipsButton, which StartSettei runs afterwards,
        ' depends on it.
        For n As Integer = 0 To 5
            oBu_S(n) = panShips.Controls("buS" & n)
        Next
    End Sub
    ''' <summary>
    ''' Places faces 1 to 5 around the centre of face 0, each at an angle and at a distance given as
    ''' a multiple of face 0's height; wa(0) is never read. With a face 100 pixels high, face 3 sits
    ''' at angle 90, 140 pixels from face 0's centre.
    ''' </summary>
    Private Sub iFace_BasyoSet()
        Dim FYn As Single
        Dim wa(5) As AngBe
        wa(0).ang = 0 : wa(0).bey = 0.0
        wa(1).ang = 20 : wa(1).bey = 0.8
        wa(2).ang = 160 : wa(2).bey = 0.8
        wa(3).ang = 90 : wa(3).bey = 1.4
        wa(4).ang = 65 : wa(4).bey = 1.5
        wa(5).ang = 115 : wa(5).bey = 1.5
        Dim wp(5) As m_3DMapJikken.vXyz
        wp(0).x = iFa(0).left + (iFa(0).width * 0.5)
        wp(0).y = iFa(0).top + (iFa(0).height * 0.5)
        FYn = iFa(0).height
        For n As Integer = 1 To UBound(wp)
            AngletoPos(wa(n).ang, wp(n), wa(n).bey * FYn)
            setObjPos_PosGaCe(iFa(n), wp(n), wp(0))
        Next
        HaichiCe(lNa(0), iFa(0), 7, 0F, 0F)
        HaichiCe(lAbi(0), lNa(0), 4, 0F, 0F)
        HaichiYosumi(lNa(1), iFa(1), 2, 0F, 0F)
        HaichiYosumi(lAbi(1), iFa(1), 8, 0F, 0F)
        HaichiYosumi(lNa(2), iFa(2), 6, 0F, 0F)
        HaichiYosumi(lAbi(2), iFa(2), 12, 0F, 0F)
        HaichiCe(lNa(3), iFa(3), 7, 0F, 0F)
        HaichiCe(lAbi(3), lNa(3), 4, 0F, 0F)
        HaichiYosumi(lNa(4), iFa(4), 3, 0F, 0F)
        HaichiYosumi(lAbi(4), iFa(4), 9, 0F, 0F)
        HaichiYosumi(lNa(5), iFa(5), 7, 0F, 0F)
        HaichiYosumi(lAbi(5), iFa(5), 13, 0F, 0F)
    End Sub
    Private Sub SetJinLine()
        Dim bmp As Bitmap = New Bitmap(iJin.Width, iJin.Height)
        g = Graphics.FromImage(bmp)
        ' iJD's width is set to its image width first, so the scale factor is the ratio of iJin's
        ' width to the image's.
        iJD.Width = iJD.BackgroundImage.Width
        SimpleDisp(g, iJD.BackgroundImage, iJin.Width / iJD.Width)
        For n As Integer = 1 To 10
            p = Pens.DarkGray
            If n = 5 Or n = 6 Then p = Pens.Red
            g.DrawLine(p, n * masuwh, 0, n * masuwh, iJin.Height)
            g.DrawLine(p, 0, n * masuwh, iJin.Height, n * masuwh)
        Next
        g.Dispose()
        iJin.BackgroundImage = bmp
    End Sub
    Private Sub Set_Slide()
        Slide_JNumSet()
        Set_SJLst()
        Disp_SJ_bef(1)
        ' Each scroll bar's Maximum is set after its list is filled, to the last item index, so
        ' each position matches one combo item.
        sBar0.Maximum = cmbSJ.Items.Count - 1
        Slide_JNumSet_A()
        Set_AJLst()
        Disp_AJ_bef()
        sBar1.Maximum = cmbAJ.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Lays out a strip of square cells in iSJBook: each side is 80% of the book height, cells are
    ''' 16 pixels apart, and the centre cell is aligned on the horizontal middle.
    ''' </summary>
    Public Sub Slide_JNumSet()
        'iSJBook=103サイズで考える
        SJTY = 1
        SJh = iSJBook.Height * 0.8
        SJw = SJh
        SJw_2 = 16
        SJXYn.x = SJw + SJw_2
        SJXYn.y = SJh
        SJCePos.x = iSJBook.Width * 0.5 - SJw * 0.5
        SJCePos.y = 3
        Dim wi As Integer
        ' SJTY is set to 1 above, so only the horizontal branch runs here.
        If SJTY = 1 Then
            ' The column count adds the columns needed left of the centre cell to those from it to
            ' the right edge, each rounded up. A 300×103 book gives a side of about 82, a pitch of
            ' 98, an SJCePos.x of 109, 2 + 2 = 4 columns, 1 row and an SJCeID of 3.
            wi = Math.Ceiling(SJCePos.x / SJXYn.x) + Math.Ceiling((iSJBook.Width - SJCePos.x) / SJXYn.x)
            SJRC.x = wi
            SJRC.y = iSJBook.Height \ SJXYn.y
            SJCeID = Math.Ceiling(SJCePos.x / SJXYn.x) * SJRC.y + SJRC.y
        Else
            wi = Math.Ceiling(SJCePos.y / SJXYn.y) + Math.Ceiling((iSJBook.Height - SJCePos.y) / SJXYn.y)
            SJRC.y = wi
            SJRC.x = iSJBook.Height \ SJXYn.y
            SJCeID = Math.Ceiling(SJCePos.y / SJXYn.y) * SJRC.x + SJRC.x
        End If
        ' With those numbers, SJiCnt is 4 × 1 + 2 × 1 - 1 = 5.
        SJiCnt = SJRC.x * SJRC.y + 2 * SJRC.y - 1
        SJby = 0.15
        pr_sShP.x = SJXYn.x
        pr_sShP.y = SJXYn.y
    End Sub
End Class
