' Shows the end-of-battle result screen and books the battle's payment. DataSet fills the header,
' both sides' ship and merit bars and the commander panels. The Shown handler runs Ensyutu_000,
' computes a damage-based payment into GC.A_Yosan, saves, and runs f_3Ensyutu, which the flag
' f_3ENFlg keeps to a single run. f_3Ensyutu lays out the officer face icons, offers acquisitions
' and posts promotion notices. Hovering an icon fills the floating label lpName, and lpName.Left
' equal to Me.Width marks that label as hidden and free to rebuild.
Partial Public Class f_39Assesse2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the panels from FlSide, FDst, FD and DivCre; FlSide index 0 is the starting ship count
    ''' and index 1 the surviving count, as the sunk and return-rate lines below show.
    ''' </summary>
    Public Sub DataSet()
        ' The iVic markers are placed only when VicFlg >= 2, the same split that BaisyougakuMsg
        ' (VicFlg < 2) and Disp_f_Kakutoku (VicFlg <= 1) use for their other branch.
        If VicFlg >= 2 Then
            Call HaichiYosumi(iVic0, iFace1, 8, 0, 0)
            Call HaichiYosumi(iVic1, iFace0, 13, 0, 0)
        End If

        Dim buf As String = ""
        sKa(buf, BMst(GC.SelStage).A_Name + "　　")
        sKa(buf, "開戦 " + RetYMD(GC.BattleStart, 2) + _
                 "" + retTime(GC.BattleStart, "HHmm 時") + _
                 "　　　")
        sKa(buf, "決着 " + RetYMD(GC.BNowTime, 2) + _
                     "" + retTime(GC.BNowTime, "HHmm 時") + _
                     "　")
        lTime.Text = buf

        '艦隊
        For ci = 0 To 1
            ' Side 1's bars are right-aligned: the starting bar ends at l1.Left, and prIF(1).Left
            ' becomes the width difference, so a 200 px starting bar with a 150 px survivor bar
            ' gives 50.
            prPF(ci).Width = reBarWidth_Bef(FlSide(ci, 0), prPF_wMax)
            If ci = 1 Then _
               prPF(ci).Left = l1.Left - prPF(ci).Width

            Dim istWi As Long = reBarWidth_Bef(FlSide(ci, 1), prPF_wMax)
            If ci = 1 Then _
            prIF(ci).Left = prPF(ci).Width - istWi
            prIF(ci).Width = istWi
            prl(ci).Text = ReConma(FlSide(ci, 1), "隻", 0)

            ' Slot 0 of the side's first fleet record, FDst(ci).st, is used as the side's supreme
            ' commander for both the face and the name.
            Call SetFace_FromAUID(FD(FDst(ci).st).AUID(0), CType(iF_B(ci), PictureBox))

            lName(ci).Text = _
                RetSide(ci, "軍 総司令官") + NL(1) + _
                retName_AUID(FD(FDst(ci).st).AUID(0), 0, "")

            buf = ""
            sKa(buf, ReConma(f39FlC(ci), "", 0) + "個艦隊　")
            sKa(buf, "提督 " & f39AdC(ci) & "名　")
            sKa(buf, NL(1))
            sKa(buf, "艦艇 " + RetStr(ReConma(FlSide(ci, 0), "", 0), 6, " ") + "隻　")
            sKa(buf, NL(1))
            sKa(buf, "残存 " + RetStr(ReConma(FlSide(ci, 1), "", 0), 6, " ") + "隻　")
            ' Sunk is starting minus surviving, e.g. 12,000 and 9,000 give 3,000 sunk and a 75.00%
            ' return rate on the next line.
            Dim i As Long = FlSide(ci, 0) - FlSide(ci, 1)
            sKa(buf, "撃沈 " + RetStr(ReConma(i, "", 0), 6, " ") + "隻　")
            sKa(buf, "帰還率 " + RetStr(Format(FlSide(ci, 1) / FlSide(ci, 0), "0.00%"), 7, " "))
            sKa(buf, NL(1))
            lInfo(ci).Text = buf

            prl(ci).Text = ReConma(FlSide(ci, 1), "", 0) + "隻"
        Next
        '艦艇アイコンクリア
        For ci = 0 To 1
            For fi = 0 To 4
                For shi = 0 To 5
                    iFace(ci, fi, shi).visible = False
                Next
            Next
        Next
        '功績
        Dim buF2(1) As Long
        ' Each side's merit bar sums p and p2 over every fleet and slot in DivCre; mp is not
        ' counted in it.
        For ci = 0 To 1
            For fi = 0 To 4
                For shi = 0 To 5
                    sKa(buF2(ci), DivCre(ci, fi, shi).p)
                    sKa(buF2(ci), DivCre(ci, fi, shi).p2)
                Next
            Next

            Dim istWi As Long = reBarWidth_Bef(buF2(ci), prIC_wMax)
            ' For side 1 the offset wMax.W - istWi is added to the bar's current Left rather than
            ' a fixed anchor, so the right edge stays put only when this runs once on the designer
            ' layout.
            If ci = 1 Then
                prIC(ci).Left = prIC(ci).Left + prIC_wMax.W - istWi
            End If
            prIC(ci).width = istWi
            prlI(ci).Text = ReConma(buF2(ci), "", 0) + "pts"
        Next
    End Sub
    ''' <summary>
    ''' Places and shows the face icons of each fleet whose slot-0 officer resolves through
    ''' rAUIDtoAi; other fleets keep their icons hidden.
    ''' </summary>
    Private Sub Disp_iFace()
        Dim bmVL As m_3DMapJikken.vXyz
        For ci = 0 To UBound(FD)
            Dim yo As Integer = 1
            If rAUIDtoAi(FD(ci).AUID(0)) > -1 Then
                Dim blSi As Integer = 9
                Dim bfor As Integer = 0
                bmVL.x = 1
                bmVL.y = yo
                For omi = 0 To 5
                    Dim AId As String = FD(ci).AUID(omi)
                    ' Unresolved slots are skipped and leave bfor unchanged, so the next icon
                    ' anchors to the last one actually placed.
                    If rAUIDtoAi(AId) > -1 Then
                        Call SetFace_FromAUID(AId, _
                                 CType(iFace(FD(ci).A_Side, FD(ci).A_FNo, omi), PictureBox))
                        ' Slot 0 keeps its designer position; each later icon is positioned by
                        ' HaichiYosumi relative to icon bfor, passing blSi.
                        If omi > 0 Then
                            ' The first follower anchors to slot 0 with offsets (1, 1); every
                            ' later one anchors to the previous follower with x reset to 1 and yo
                            ' first passed to sKa with 2.
                            If bfor > 0 Then
                                bmVL.x = 1
                                sKa(yo, 2)
                                bmVL.y = yo
                            End If
                            Call HaichiYosumi(iFace(FD(ci).A_Side, FD(ci).A_FNo, omi), _
                                            iFace(FD(ci).A_Side, FD(ci).A_FNo, bfor), blSi, bmVL.x, bmVL.y)
                            bfor = omi
                        End If
                        iFace(FD(ci).A_Side, FD(ci).A_FNo, omi).visible = True
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub iFace_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles iFace1.MouseLeave, iFace0.MouseLeave, _
                                                             iFace045.MouseLeave, iFace145.MouseLeave, iFace044.MouseLeave, iFace144.MouseLeave, iFace043.MouseLeave, iFace143.MouseLeave, _
                                                             iFace042.MouseLeave, iFace142.MouseLeave, iFace041.MouseLeave, iFace141.MouseLeave, _
                                                             iFace035.MouseLeave, iFace135.MouseLeave, iFace034.MouseLeave, iFace134.MouseLeave, iFace033.MouseLeave, iFace133.MouseLeave, _
                                                             iFace032.MouseLeave, iFace132.MouseLeave, iFace031.MouseLeave, iFace131.MouseLeave, _
                                                             iFace025.MouseLeave, iFace125.MouseLeave, iFace024.MouseLeave, iFace124.MouseLeave, iFace023.MouseLeave, iFace123.MouseLeave, _
                                                             iFace022.MouseLeave, iFace122.MouseLeave, iFace021.MouseLeave, iFace121.MouseLeave, _
                                                             iFace100.MouseLeave, iFace000.MouseLeave, _
                                                             iFace015.MouseLeave, iFace115.MouseLeave, iFace014.MouseLeave, iFace114.MouseLeave, iFace013.MouseLeave, iFace113.MouseLeave, _
                                                             iFace012.MouseLeave, iFace112.MouseLeave, iFace011.MouseLeave, iFace111.MouseLeave, _
                                                             iFace005.MouseLeave, iFace105.MouseLeave, iFace004.MouseLeave, iFace104.MouseLeave, iFace003.MouseLeave, iFace103.MouseLeave, _
                                                             iFace002.MouseLeave, iFace102.MouseLeave, iFace001.MouseLeave, iFace101.MouseLeave, _
                                                             iFace140.MouseLeave, iFace130.MouseLeave, iFace040.MouseLeave, iFace030.MouseLeave, _
                                                             iFace120.MouseLeave, iFace110.MouseLeave, iFace020.MouseLeave, iFace010.MouseLeave
        ' Parking lpName at Left = Me.Width puts it just past the form's right edge; MouseMove
        ' tests for that exact value before building a new card.
        lpName.Left = Me.Width
    End Sub
    ''' <summary>
    ''' Builds and positions the hover card for one officer icon.
    ''' </summary>
    Private Sub iFace_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                             Handles iFace1.MouseMove, iFace0.MouseMove, _
                                                             iFace045.MouseMove, iFace145.MouseMove, iFace044.MouseMove, iFace144.MouseMove, iFace043.MouseMove, iFace143.MouseMove, _
                                                             iFace042.MouseMove, iFace142.MouseMove, iFace041.MouseMove, iFace141.MouseMove, _
                                                             iFace035.MouseMove, iFace135.MouseMove, iFace034.MouseMove, iFace134.MouseMove, iFace033.MouseMove, iFace133.MouseMove, _
                                                             iFace032.MouseMove, iFace132.MouseMove, iFace031.MouseMove, iFace131.MouseMove, _
                                                             iFace025.MouseMove, iFace125.MouseMove, iFace024.MouseMove, iFace124.MouseMove, iFace023.MouseMove, iFace123.MouseMove, _
                                                             iFace022.MouseMove, iFace122.MouseMove, iFace021.MouseMove, iFace121.MouseMove, _
                                                             iFace100.MouseMove, iFace000.MouseMove, _
                                                             iFace015.MouseMove, iFace115.MouseMove, iFace014.MouseMove, iFace114.MouseMove, iFace013.MouseMove, iFace113.MouseMove, _
                                                             iFace012.MouseMove, iFace112.MouseMove, iFace011.MouseMove, iFace111.MouseMove, _
                                                             iFace005.MouseMove, iFace105.MouseMove, iFace004.MouseMove, iFace104.MouseMove, iFace003.MouseMove, iFace103.MouseMove, _
                                                             iFace002.MouseMove, iFace102.MouseMove, iFace001.MouseMove, iFace101.MouseMove, _
                                                             iFace140.MouseMove, iFace130.MouseMove, iFace040.MouseMove, iFace030.MouseMove, _
                                                             iFace120.MouseMove, iFace110.MouseMove, iFace020.MouseMove, iFace010.MouseMove
        ' While the card is out (Left not at the parked value) no new card is built, so moving
        ' straight between icons without a MouseLeave keeps the old text.
        If lpName.Left <> Me.Width Then
            Exit Sub
        End If
        ' Building also requires reTiming(2) to return True.
        If Not reTiming(2) Then Exit Sub
        Dim bmVL As m_3DMapJikken.vXyz
        Dim m As String = ""

        ' The tag is read as side, fleet index within that side, and officer slot; a tag of "031"
        ' gives side 0, fleet FDst(0).st + 3, slot 1. SelSide and SelFoi are not local and keep
        ' the last hovered values.
        Dim tgs As String = sender.tag
        SelSide = fLeft(tgs, 1)
        Dim fisi As Integer = Mid(tgs, 2, 1)
        Dim FAth As Integer = FDst(SelSide).st + fisi
        SelFoi = fRight(tgs, 1)
        Dim AUId As String = FD(FAth).AUID(SelFoi)
        Dim cre As CreUp = DivCre(SelSide, fisi, SelFoi)

        lpName.BackColor = AColor(SelSide)
        sKa(m, reSyokusekiName(SelSide, fisi, SelFoi, 1))
        sKa(m, NL(1))
        sKa(m, retName_AUID(AUId, 5, ""))
        ' The rank shown is taken from mp alone, before this battle's points.
        sKa(m, RMst(rCretoRank(SelSide, cre.mp)).A_Name)
        sKa(m, NL(1))

        ' Gained merit is p + p2, with a breakdown only when p2 is positive; the total adds mp, so
        ' mp 500, p 120, p2 30 shows 150 gained and 650 total.
        sKa(m, "獲得功績 " + RetStr(ReConma(cre.p + _
                                cre.p2, "pts", 0), 14, " "))
        If cre.p2 > 0 Then
            stKa(m, _
               "(" + ReConma(cre.p, "pts + ", 0))
            stKa(m, _
                "" + ReConma(cre.p2, "pts)", 0))
        End If
        sKa(m, NL(1))

        sKa(m, "　　  功績 " + RetStr(ReConma(cre.mp + _
                                cre.p + _
                                cre.p2, "pts", 0), 14, " "))

        ' The same total, uno, is what rNextCre measures the next threshold from.
        Dim uno As Long = cre.mp + cre.p + cre.p2
        sKa(m, "　next ")
        sKa(m, rNextCre(SelSide, uno, "pts"))

        ' A promotion line appears only for UpRID > -1, the same test Disp_Syousin uses.
        If cre.UpRID > -1 Then
            sKa(m, NL(1))
            sKa(m, "昇進 ⇒ " + RetSide(SelSide, "軍") + RMst(cre.UpRID).A_Name)
        End If

        lpName.Text = m
        lpName.BringToFront()
        ' The card is centred under the icon first, then clamped 3 px inside the left and right
        ' client edges, and flipped above the icon if it would pass the bottom.
        Call HaichiCe(lpName, sender, 5, 0, 0)
        bmVL.y = sender.Top + sender.Height + 1
        If lpName.Left < 0 Then
            bmVL.x = 3
            Call SetObj(lpName, bmVL.x, bmVL.y, 0, 0)
        End If
        If (lpName.Left + lpName.Width) > Me.ClientSize.Width Then
            bmVL.x = (Me.ClientSize.Width) - lpName.Width - 3
            Call SetObj(lpName, bmVL.x, bmVL.y, 0, 0)
        End If
        ' This test reads lpName.Top after any horizontal correction and keeps the corrected Left
        ' while moving the card above the sender.
        If (lpName.Top + lpName.Height) > Me.ClientSize.Height Then
            bmVL.x = lpName.Left
            bmVL.y = sender.top - lpName.Height - 1
            Call SetObj(lpName, bmVL.x, bmVL.y, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' The clock is advanced before this form is disposed; f_49EnFlg is cleared and f_49Kakutoku2
    ''' disposed as well before f_10 opens.
    ''' </summary>
    Private Sub buNext_Click(sender As Object, e As EventArgs) Handles buNext.Click
        Call Pub_GCTIME_DateADD(3)

        Me.Dispose()
        f_49EnFlg = 0
        f_49Kakutoku2.Dispose()
        f_10Show()
    End Sub
    ''' <summary>
    ''' Unlike buNext, this leaves the game clock and f_49Kakutoku2 untouched before calling
    ''' f_39Show.
    ''' </summary>
    Private Sub buReset_Click(sender As Object, e As EventArgs) Handles buReset.Click
        Me.Dispose()
        f_49EnFlg = 0
        f_39Show()
    End Sub
    Private Sub f_39_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Does nothing while the form is hidden; f_3ENFlg is set first so the Shown handler will not
    ''' call this again, and icons are laid out before acquisitions and promotion messages.
    ''' </summary>
    Public Sub f_3Ensyutu()
        If Not Me.Visible Then Exit Sub
        f_3ENFlg = True
        Call Wait(0.1)
        Call Disp_iFace()

        Call Disp_f_Kakutoku()

        Call Disp_Syousin()
    End Sub
    ''' <summary>
    ''' Only fleets on GC.PSide get notices, one Show_fMsg per slot with UpRID &gt; -1; the current
    ''' rank name comes from mp as in the hover card.
    ''' </summary>
    Public Sub Disp_Syousin()
        For ci = 0 To UBound(FD)
            If FD(ci).A_Side = GC.PSide Then
                Dim fno As Integer = FD(ci).A_FNo
                Dim si As Integer = FD(ci).A_Side
                For iAr = 0 To 5
                    With DivCre(si, fno, iAr)
                        If .UpRID > -1 Then
                            Dim buf As String = ""
                            Dim ai As String = FD(ci).AUID(iAr)
                            sKa(buf, retName_AUID(ai, 5, ""))
                            sKa(buf, RMst(rCretoRank(si, .mp)).A_Name)
                            sKa(buf, "が" + " 昇進に値する武勲をたてました。" + NL(2))
                            sKa(buf, "おめでとうございます。" + NL(1))
                            sKa(buf, RMst(.UpRID).A_Name + "昇進の辞令が届いています。")
                            Call Show_fMsg(buf, 0, 0, -1, -1, "001", 0, "", 1, "")
                        End If
                    End With
                Next
            End If

        Next
    End Sub

    ''' <summary>
    ''' Acquisitions are offered only when VicFlg &lt;= 1, while buNext is revealed in every case;
    ''' buKInfo calls this again, repeating the rRndCI calls on each click.
    ''' </summary>
    Public Sub Disp_f_Kakutoku()
        If VicFlg <= 1 Then
            Dim rn As Integer = rRndCI(3, 1)
            Dim max As Integer = rn + 1
            ' max starts at rn + 1, is doubled and increased by rRndCI(max, 0), then passed to
            ' rMinMax with 3 and 9; the same value is handed on as min.
            max = 2 * max + rRndCI(max, 0)
            rMinMax(max, 3, 9)
            Dim min As Integer = max
            Set49_GetnoAtai(rn, min, 0, "111", "11111", "")

            f_49Show()
            buKInfo.Visible = True
        End If

        buNext.Visible = True
    End Sub

    ''' <summary>
    ''' Ensyutu_000, the payment message and the save run in that order, then f_3Ensyutu only if it
    ''' has not run yet.
    ''' </summary>
    Private Sub f_39Assesse2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        System.GC.GetTotalMemory(False)

        Call Ensyutu_000()
        Call BaisyougakuMsg()
        Call f30_DataSet_Save()

        If Not f_3ENFlg Then Call f_3Ensyutu()
    End Sub
    ''' <summary>
    ''' Accumulates each side's cost in SongaiGaku, scales it, and books the player's payment into
    ''' GC.A_Yosan with a message.
    ''' </summary>
    Private Sub BaisyougakuMsg()
        For ui = 0 To UBound(UD)
            ' Per unit, cost is starting ships x 100, plus lost ships x ship cost, plus lost ships
            ' x crew x RMst(16) salary; 10 ships losing 4 at cost 50, crew 20, salary 2 add 1000 +
            ' 200 + 160.
            sKa(SongaiGaku(UD(ui).A_Side), UD(ui).D_Ships(0) * 100)
            Dim Km As Object = SMst1(UD(ui).A_Side, UD(ui).B_SID).C_Cost(0)
            Dim SNa As Object = UD(ui).D_Ships(0) - UD(ui).D_Ships(1)
            sKa(SongaiGaku(UD(ui).A_Side), SNa * Km)
            '乗員補充
            Dim CrA As Object = SMst1(UD(ui).A_Side, UD(ui).B_SID).C_Crew(0)
            Dim Sal As Object = RMst(16).B_Salary(UD(ui).A_Side)
            sKa(SongaiGaku(UD(ui).A_Side), SNa * CrA * Sal)
        Next
        Dim FiBks(1) As Single
        Dim SybKJou As Single = 0.2
        For ci = 0 To UBound(FDst)
            ' The commander's B_Man(2) is read as a percentage, 15 giving a factor of 1.15 for
            ' sJo; a side without a resolvable commander keeps 0, and 0.2 is applied after it.
            Dim AId As Long = rAUIDtoAi(FD(FDst(ci).st).AUID(0))
            If AId > -1 Then
                FiBks(ci) = AMst(AId).B_Man(2) * 0.01
            End If
            sJo(SongaiGaku(ci), 1 + FiBks(ci))
            sJo(SongaiGaku(ci), SybKJou)
        Next
        Dim kBuK(1) As Single
        '功績による補正
        For ui = 0 To UBound(FD)
            For fi = 0 To 5
                Dim aid As Long = rAUIDtoAi(FD(ui).AUID(fi))
                If aid > -1 Then
                    sKa(kBuK(FD(ui).A_Side), chkKousyouIcon(aid))
                End If
            Next
        Next

        Dim msg As String = ""
        Dim mGako As Object = 0
        ' When VicFlg < 2 the player's own SongaiGaku is paid to the player, raised by kBuK; 1000
        ' with kBuK 0.15 adds 1150 to GC.A_Yosan, shown as (1000 + 150).
        If VicFlg < 2 Then
            Dim Si As Integer = GC.PSide
            msg = "損害状況に応じた賠償金を請求しました。" + NL(1)
            Dim Sa As Object = SongaiGaku(Si)
            If kBuK(Si) > 0 Then
                stKa(msg, "また、交渉の結果" + Format(kBuK(Si), "##0.#%") + "増額されます。" + NL(1))
                mGako = SongaiGaku(Si) * kBuK(Si)
            End If
            stKa(msg, _
                NL(1) + _
                GetYosan(Sa + mGako, "万", rMoneyTani(Si, "", 0), True) + "")
            If kBuK(Si) > 0 Then
                stKa(msg, "(" + GetYosan(Sa, "万", rMoneyTani(Si, "", 0), True))
                stKa(msg, " + " + _
                          GetYosan(mGako, "万", rMoneyTani(Si, "", 0), True) + ")")
            End If
            sKa(GC.A_Yosan, Sa + mGako)
        Else

            ' Otherwise the SongaiGaku of fHan01(GC.PSide) is charged to the player, reduced by
            ' kBuK after rMinMax with 0 and 0.5; 1000 with 0.2 takes 800 from GC.A_Yosan.
            Dim SiO As Integer = fHan01(GC.PSide)
            Dim Si As Integer = GC.PSide
            msg = "与えた損害に応じた賠償金が請求されました。" + NL(1)
            Dim Sa As Object = SongaiGaku(SiO)
            If kBuK(Si) > 0 Then
                rMinMax(kBuK(Si), 0, 0.5)
                stKa(msg, "また、交渉の結果" + Format(kBuK(Si), "##0.#%") + "減額されます。" + NL(1))
                mGako = SongaiGaku(SiO) * kBuK(Si)
            End If
            stKa(msg, _
                NL(1) + _
                GetYosan(Sa - mGako, "万", rMoneyTani(Si, "", 0), True) + "")
            If kBuK(Si) > 0 Then
                stKa(msg, "(" + GetYosan(Sa, "万", rMoneyTani(Si, "", 0), True))
                stKa(msg, " - " + _
                          GetYosan(mGako, "万", rMoneyTani(Si, "", 0), True) + ")")
            End If
            sKa(GC.A_Yosan, -(Sa - mGako))
        End If
        Call Show_fMsg(msg, 2, 0, -1, -1, "001", 0, "", 1, "")

    End Sub
    Private Sub f_39Assesse2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub buKInfo_Click(sender As Object, e As EventArgs) Handles buKInfo.Click
        Call Disp_f_Kakutoku()
    End Sub
    Private Sub pic0_Click(sender As Object, e As EventArgs) Handles pic0.Click
        pr_EnsyutuEnd = True
        If buNext.Visible Then

        End If
    End Sub
    Private Sub pic0_MouseMove(sender As Object, e As MouseEventArgs) Handles pic0.MouseMove
        If reTiming(2) Then

        End If
    End Sub
End Class
