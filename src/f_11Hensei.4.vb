' Runs the squadron formation screen. Mouse gestures on iJin place, move, retype, regroup and
' remove up to ten unit slots of the selected fleet ffiFD(SelSide, SelFi(SelSide)), and other
' routines save or reload formation layouts. A slot is occupied when its D_Ships(0) is above zero,
' and every routine here uses that test. After each edit the handlers recompute fleet data and
' power, and DispSentai repaints iJin and refreshes JaPos and AtPos, which the mouse code uses to
' find slots. The state shared between the handlers is drFlg, SelU, SelAtU, clU and clDr, and
' iJin_MouseUp resets the selection at its end. SaveJMst_SJ and SaveJDatA_AJ copy the occupied
' slots into JMst or JDat, rewrite the whole table as shift_jis text, then reload it.
Partial Public Class f_11Hensei
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the info text for slot pUI. It gives the heading (slot 0 shows as 第1戦隊), the ship
    ''' type and count, the attack group name, crew, sortie cost and combat stats.
    ''' </summary>
    Private Function SentaiInfo(ByVal pSIde As Integer, ByVal pFi As Integer, ByVal pUI As Integer)
        Dim Line As String = ""
        Dim iFleet As Long
        Dim iCrew As Long
        Dim iKutai As Long
        Dim iSalary As Long
        With ffiFD(pSIde, pFi)
            With .UD(pUI)
                stKa(Line, "第" & pUI + 1 & "戦隊")
                stKa(Line, "　" & SMst1(pSIde, .B_SID).A_Name & " " & ReConma(.D_Ships(0), "隻", 0) & NL(1))
                stKa(Line, "所属 " & retName_AUID(ffiFD(pSIde, pFi).AUID(.B_AtcNo), 1, "") & NL(1))

                'ラスト単価、給与・回収・日当計算
                With SMst1(pSIde, .B_SID)
                    iFleet = .C_Fleet(0)
                    iCrew = .C_Crew(0)
                    ' Ship cost is 5% of the type's unit cost times its fleet size, divided by
                    ' D_Hosei(1). For example, cost 200, fleet 4 and D_Hosei(1) = 2 give
                    ' 200*0.05*4/2 = 20. This is floating division, so a zero D_Hosei(1) gives an
                    ' infinite value that CLng cannot convert.
                    iKutai = CLng(.C_Cost(0) * 0.05 * iFleet / ffiFD(pSIde, pFi).D_Hosei(1))
                    ' Salary is 10% of the side's base salary from RMst(16), times crew per ship
                    ' and ship count, over the same D_Hosei(1) divisor. Both parts are summed for
                    ' the sortie cost shown below.
                    iSalary = CLng(RMst(16).B_Salary(pSIde) * 0.1 * iCrew * iFleet / ffiFD(pSIde, pFi).D_Hosei(1))
                End With
                ' Total crew is per-ship crew times ship count, so 50 crew on 4 ships shows as
                ' 200.
                stKa(Line, "兵員 " & ReConma(iCrew * iFleet, "", 0) & "名　")
                stKa(Line, "出撃費用 " & GetYosan(iKutai + iSalary, "万", rMoneyTani(pSIde, "", 0), False) & NL(1))

                stKa(Line, "機動 " & .C_Mobility)
                stKa(Line, "　近攻 " & .C_AttackS)
                stKa(Line, "　遠攻 " & .C_AttackL)
                ' Defense is shown at one tenth, rounded by CInt with banker's rounding, so 125
                ' shows as 12 and 135 as 14.
                stKa(Line, "　防御 " & CInt(.C_Defense * 0.1) & "　")
            End With
        End With
        Return Line
    End Function
    ''' <summary>
    ''' Thin wrapper kept so private callers and SentaiJouhou_2 share one path.
    ''' </summary>
    Private Function SentaiJouhou(ByVal pSIde As Integer, ByVal pFi As Integer, ByVal pUI As Integer)
        Return SentaiJouhou_2(pSIde, pFi, pUI)
    End Function
    ''' <summary>
    ''' Builds the squadron text of SentaiInfo, shows it in iInfo and returns it; the caller places iInfo.
    ''' </summary>
    Public Function SentaiJouhou_2(pSide As Integer, pFi As Integer, pUI As Integer) As String
        SentaiJouhou_2 = SentaiInfo(pSide, pFi, pUI)
        iInfoDisp(SentaiJouhou_2)
    End Function
    ''' <summary>
    ''' Handles both hover and drag. With no drag, it shows slot info when the pointer enters a
    ''' different slot. While dragging left, it either moves the selected slot or retypes slots
    ''' under the pointer.
    ''' </summary>
    Private Sub iJin_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseMove
        Dim MaxShips As Integer
        If panShips.Visible = True Then panShips.Visible = False
        SetClDr(clDr(1), e)
        If drFlg = 0 Then
            ' motoU remembers the last slot shown, so the text is rebuilt and iInfo moved only
            ' when the hovered slot changes.
            If Chk_Now_NML(clDr(1).Pos) = True Then '戦隊情報表示　クリック時
                If motoU <> clU Then
                    motoU = clU
                    SentaiJouhou_2(SelSide, SelFi(SelSide), clU)
                    Dim mousPos As New vXyz
                    mousPos = GetObjLTtoPos(iJin)
                    ' The info box is placed at the slot's position offset by iJin's own location
                    ' on the form.
                    sKaPos(mousPos, JaPos(clU), 1.0F)
                    SetObjPos(iInfo, mousPos, pr_JShP)
                End If
            Else
                ' The name label and info box are hidden by pushing them to the form's right edge,
                ' not by toggling Visible.
                lpName.Left = Me.Width
                iInfo.Left = Me.Width
                ClClear()
            End If
        End If

        ' The hover logic above runs on every event, but drag edits below run only when
        ' reTiming(2) allows.
        If reTiming(2) = False Then Exit Sub

        ' C_Hoyuu(2) of the selected type decides whether retyping is allowed; at zero the type
        ' cannot be painted onto slots.
        MaxShips = SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(2)
        Dim wFD As New fFleetData

        If drFlg = 1 And e.Button = MouseButtons.Left Then

            Me.DoubleBuffered = True

            If SelU > -1 Then
                Dim mousPos As New vXyz
                mousPos.x = e.X
                mousPos.y = e.Y
                If iInfo.Left <> Me.Width Then iInfo.Left = Me.Width
                wFD = ffiFD(SelSide, SelFi(SelSide))
                With wFD.UD(SelU)
                    .oVec.Vec.relPos.x = mousPos.x
                    .oVec.Vec.relPos.y = mousPos.y
                    ' The dragged slot follows the pointer, kept inside iJin by InAreaInPos with a
                    ' margin of 5.
                    InAreaInPos(wFD.UD(SelU).oVec.Vec.relPos, iJin, 5.0F, 1.0F)
                End With
            Else
                ' The return value is ignored here; clU is read next to find the slot under the
                ' pointer.
                Chk_Now_NML(clDr(1).Pos)
                If clU > -1 Then
                    wFD = ffiFD(SelSide, SelFi(SelSide))
                    With wFD.UD(clU)
                        If .B_SID <> f11_SID(SelSide) And MaxShips > 0 Then 'ドロップされた位置にいるUID
                            .B_SID = f11_SID(SelSide)
                            .oVec.GID = .B_SID
                            ' A retyped slot gets a fresh ship count equal to the new type's fleet
                            ' size, not the old count.
                            .D_Ships(0) = SMst1(.A_Side, .B_SID).C_Fleet(0)
                            se_Kati()
                        ElseIf MaxShips = 0 Then 'ドロップされた位置にいるUID
                        End If
                    End With
                End If
            End If
            CalcAllFleetData()
            CalcFleetPow(SelSide, SelFi(SelSide))
            DispFleetPow(SelSide, SelFi(SelSide))
        End If
        DispSentai()
    End Sub

    ''' <summary>
    ''' Release position and time go into clDr(1), so chkMove and chkMove2 can compare them with the
    ''' press data when classifying the gesture.
    ''' </summary>
    Private Sub iJin_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseUp
        Dim newPos As New vXyz
        clDr(1).Pos.x = e.X
        clDr(1).Pos.y = e.Y
        clDr(1).tim = reTim()

        '戦隊が少なく(２個)、艦隊指定が４まで行っている時の不具合を解消するコード('18.06.06)
        Dim AtFlg As Integer = 0 '行うAtを入れるフラグ
        With ffiFD(SelSide, SelFi(SelSide))

            Dim MaxShips As Integer
            MaxShips = SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(2)
            If SelU > -1 Then
                ' A short left click, within 5 units and 300 time units, on a selected slot either
                ' cycles its attack group or retypes it to f11_SID.
                If chkMove(clDr, 5.0F, 300.0F) And e.Button = MouseButtons.Left Then '戦隊数コマンド範囲
                    ' Group cycling needs a group command to be selected (SelAtU), and slot 0 is
                    ' excluded.
                    If SelAtU > -1 And SelU > 0 Then    '戦隊コマンドへのドロップ
                        NextAt(.UD(SelU).B_AtcNo)
                        se_Gasyan()
                        '戦隊に陣を追加、選択中が戦隊番
                    ElseIf .UD(SelU).B_SID <> f11_SID(SelSide) And MaxShips > 0 Then 'ドロップされた位置にいるUID
                        .UD(SelU).B_SID = f11_SID(SelSide)
                        .UD(SelU).oVec.GID = .UD(SelU).B_SID
                        .UD(SelU).D_Ships(0) = SMst1(.UD(SelU).A_Side, .UD(SelU).B_SID).C_Fleet(0)
                        se_Gasyan()
                    ElseIf .UD(SelU).B_SID <> f11_SID(SelSide) And MaxShips = 0 Then 'ドロップされた位置にいるUID
                        se_Buu()
                    End If
                ElseIf chkMove2(clDr, 5.0F) And e.Button = MouseButtons.Right And SelU > 2 Then '消去
                    .UD(SelU).D_Ships(0) = 0
                    se_Qui("501", 1)
                ElseIf SelU > -1 And e.Button = MouseButtons.Left Then
                    With .UD(SelU)
                        If e.Button = MouseButtons.Left Then
                            newPos.x = e.X
                            newPos.y = e.Y
                            InAreaInPos(newPos, iJin, 5.0F, 1.0F)
                            ' A left drag that is not a click is a drop. Any other slot at the
                            ' drop point is sent to motoPos, the dragged slot's start, so the two
                            ' swap places.
                            Dim reUID As Integer = rePosID_NotMe(newPos, JaPos, Ur, SelU)  'Drしたところにいるユニット、該当が無い時は-1を返す
                            If reUID > -1 Then '見つかった時、位置交換
                                ffiFD(SelSide, SelFi(SelSide)).UD(reUID).oVec.Vec.relPos.x = motoPos.x
                                ffiFD(SelSide, SelFi(SelSide)).UD(reUID).oVec.Vec.relPos.y = motoPos.y

                                '選択中のと交換、入れ替え
                            End If
                            .oVec.Vec.relPos.x = reCutN(newPos.x, masuwh, masuwh * 0.5)
                            .oVec.Vec.relPos.y = reCutN(newPos.y, masuwh, masuwh * 0.5)
                        End If
                        se_Qui("501", 1) '移動、ドロップした時

                    End With
                End If
                '機体が四角になるのを修正(2018.6.20)
                With .UD(SelU)
                    ' The selected slot's position is passed through reCutN with masuwh and half
                    ' of masuwh after every branch, so even untouched slots get the same treatment
                    ' as new drops.
                    .oVec.Vec.relPos.x = reCutN(.oVec.Vec.relPos.x, masuwh, masuwh * 0.5)
                    .oVec.Vec.relPos.y = reCutN(.oVec.Vec.relPos.y, masuwh, masuwh * 0.5)
                End With
            End If
            If SelU = -1 Then
                If chkMove(clDr, 5.0F, 300.0F) And e.Button = MouseButtons.Left Then
                    ' With nothing selected, a short left click fills the first free slot at the
                    ' click point. It returns -1 and does nothing when all ten slots are used.
                    SelU = NextUID()
                    If SelU > -1 Then
                        With .UD(SelU)
                            Dim tmSID As Integer = f11_SID(SelSide)
                            ' When the chosen type has a zero C_Hoyuu(2), NextSID replaces tmSID
                            ' before the slot is filled.
                            If MaxShips = 0 Then NextSID(SelSide, tmSID)
                            .B_SID = tmSID
                            .oVec.GID = .B_SID
                            .D_Ships(0) = SMst1(.A_Side, .B_SID).C_Fleet(0)
                            .oVec.Vec.relPos.x = reCutN(clDr(1).Pos.x, masuwh, masuwh * 0.5)
                            .oVec.Vec.relPos.y = reCutN(clDr(1).Pos.y, masuwh, masuwh * 0.5)
                            se_Gasyan()
                        End With
                    End If
                ElseIf chkMove(clDr, 5.0F, 300.0F) And e.Button = MouseButtons.Right Then
                    ' A short right click with nothing selected empties the highest occupied slot,
                    ' again only when its index is above 2.
                    SelU = LastUID()
                    If SelU > -1 And SelU > 2 Then
                        With .UD(SelU)
                            .D_Ships(0) = 0
                            se_Gasyan()
                        End With
                    End If
                End If
            End If
        End With
        l1.Text = SelU
        CalcAllFleetData()  ' ffcFD, ffiFD
        DispSentai()
        CalcFleetPow(SelSide, SelFi(SelSide))
        DispFleetPow(SelSide, SelFi(SelSide))

        '戦隊処理
        If drFlg = 1 And clU <> -1 Then
            SentaiJouhou_2(SelSide, SelFi(SelSide), clU)
        End If
        ' Totals and the pre-battle save run after all slot edits, so they see the final layout.
        f_10First.ZenKanKeisan()
        f_10First.FiFDtoSave_Bef(GC.SelStage)

        ' Clearing drFlg, SelU and SelAtU makes the next press start with no selection.
        ClClear()
        drFlg = 0
        SelU = -1
        SelAtU = -1
    End Sub
    Sub DispHosei(ByVal pSide As Integer, ByVal pFi As Integer)
        With ffiFD(pSide, pFi)
            lHosei.Text = rHoseitxt(.D_JHosei)
        End With
    End Sub
    ''' <summary>
    ''' Prefixes a full-width sign: -3 gives "－3", 0 gives "±0", 5 gives "＋5".
    ''' </summary>
    Function reFugou(ByVal pNum) As String
        If pNum < 0 Then
            Return "－" & Math.Abs(pNum)
        End If
        If pNum = 0 Then
            Return "±" & Math.Abs(pNum)
        End If
        If pNum > 0 Then
            Return "＋" & Math.Abs(pNum)
        End If
    End Function
    ''' <summary>
    ''' Returns the lowest slot from 0 to 9 with no ships, or -1 if all ten are occupied.
    ''' </summary>
    Function NextUID() As Integer
        NextUID = -1
        For i As Integer = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                If .D_Ships(0) = 0 Then 'か所が未使用
                    NextUID = i
                    Exit For
                End If
            End With
        Next
    End Function
    ''' <summary>
    ''' Returns the highest occupied slot, or -1 if the fleet is empty.
    ''' </summary>
    Function LastUID() As Integer
        LastUID = -1
        For i As Integer = 9 To 0 Step -1
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                If .D_Ships(0) > 0 Then
                    LastUID = i
                    Exit For
                End If
            End With
        Next
    End Function
    ''' <summary>
    ''' Cycles rAt through the groups after the current one. Only groups with a non-empty AUID
    ''' qualify, except group 0, which also qualifies when AUID(0) is empty. For example, with rAt =
    ''' 0, AUID(1) = "" and AUID(2) set, ix = 1 fails and ix = 2 is taken. The third pass tests rAt
    ''' itself, so rAt stays unchanged if nothing qualifies.
    ''' </summary>
    Sub NextAt(ByRef rAt As Integer)

        '戦隊名の切り替え（Ａ・Ｂ・Ｃ）
        Dim ix As Integer
        For i As Integer = 1 To 3
            ix = (rAt + i) Mod 3
            With ffiFD(SelSide, SelFi(SelSide))
                If .AUID(ix) <> "" Or (.AUID(0) = "" And ix = 0) Then
                    rAt = ix
                    Exit For
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Draws all slots onto a new bitmap and then swaps it into iJin. JaPos and AtPos are refreshed
    ''' for all ten slots, including empty ones, and the mouse handlers rely on them for hit tests.
    ''' </summary>
    Sub DispSentai()
        Dim Bmp As Bitmap = New Bitmap(iJin.Width, iJin.Height)
        g = Graphics.FromImage(Bmp)

        Dim iAtc As Long
        AtcDFlg = False
        ' Group markers are drawn only if AUID(1) or AUID(2) maps to an AI index of zero or more.
        For i As Integer = 1 To 2 'AUID(0)は存在しない@AIはセンター使用 @AIのセンター未使用時を含む
            iAtc = rAUIDtoAi(ffiFD(SelSide, SelFi(SelSide)).AUID(i))
            If iAtc > -1 Then
                AtcDFlg = True
                Exit For
            End If
        Next
        Dim IBall As Image
        IBall = System.Drawing.Image.FromFile("Gazo/iBall.gif")
        Dim atCo(2) As Integer
        Dim img As Image = Nothing
        For j As Integer = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide)).UD(j)
                JaPos(j) = .oVec.Vec.relPos
                AtPos(j) = fKaPos(JaPos(j), plPos, 1.0F)

                If .D_Ships(0) > 0 Then
                    ' The first occupied slot of each group gets JColor(group, 0) and later slots
                    ' of that group get JColor(group, 1).
                    If atCo(.B_AtcNo) = 0 Then
                        atCo(.B_AtcNo) = 1
                        p = New Pen(JColor(.B_AtcNo, 0), 1)
                    Else
                        p = New Pen(JColor(.B_AtcNo, 1), 1)
                    End If
                    Common_GifDisp_Pos(g, GShip(SelSide, .B_SID), JaPos(j), 270, 0.15, dPos, True, 1, 1, 1, 1)
                    If j > 0 And AtcDFlg = True Then
                        GDraw_Custam_Pos(g, AtPos(j), GAt(.B_AtcNo), 0.3F, False)
                    End If
                End If
            End With
        Next
        g.Dispose()
        IBall.Dispose()
        ' The old image is disposed only after the new one is assigned, so iJin never shows a
        ' disposed image.
        Dim oldImg As Image = iJin.Image
        iJin.Image = Bmp
        If oldImg IsNot Nothing Then oldImg.Dispose()

        Calc_Hosei(SelSide, SelFi(SelSide))
        DispHosei(SelSide, SelFi(SelSide))
    End Sub
    ''' <summary>
    ''' Applies a stored layout: JDat(SelJA) when pFlg is 1, otherwise JMst(SelJS). Positions are
    ''' always copied, but ship types only when the stored selection (mSelJA or mSelJS) equals the
    ''' current one.
    ''' </summary>
    Sub ResetJinHaiichi(Optional pFlg As Integer = 0)
        Dim Ji As JinMst
        Dim flg As Boolean
        If pFlg = 1 Then      'AJ
            Ji = JDat(SelJA)
            flg = (mSelJA = SelJA)
        Else
            Ji = JMst(SelJS)
            flg = (mSelJS = SelJS)
        End If
        For i As Integer = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                .oVec.Vec.relPos.x = Ji.B_Pos(i).x
                .oVec.Vec.relPos.y = Ji.B_Pos(i).y
                If flg = True Then '－１配置する時、０足して無視で１にする
                    .B_SID = Ji.B_SID(i)
                    Chk_SID_NannaraNext(.B_SID)
                    .oVec.GID = .B_SID
                End If
            End With
        Next
        DispSentai()
        DispHosei(SelSide, SelFi(SelSide))
    End Sub
    ''' <summary>
    ''' Asks for confirmation first, and rOkFlg = 2 cancels. Only occupied slots overwrite
    ''' JMst(JID); empty slots keep their stored values.
    ''' </summary>
    Sub SaveJMst_SJ()
        Dim sBg As String = ""
        msg_JID = JID
        Show_fMsg("", 1, 1, -1, 120, "001", 0, "", 1.0F, "") 'DB不足。
        If fMsgP.rOkFlg = 2 Then Exit Sub

        For i0 As Integer = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide))
                If .UD(i0).D_Ships(0) > 0 Then            '値がある時
                    JMst(JID).B_SID(i0) = .UD(i0).B_SID
                    JMst(JID).B_Pos(i0).x = .UD(i0).oVec.Vec.relPos.x
                    JMst(JID).B_Pos(i0).y = .UD(i0).oVec.Vec.relPos.y
                End If
            End With
        Next

        sBg = ""
        For j As Integer = 0 To UBound(JMst)
            sBg &= JMst(j).A_Name
            For i0 As Integer = 0 To 9
                sBg &= "," & JMst(j).B_SID(i0)
                ' Positions are saved in cells by integer division, so x = 130 with masuwh = 40 is
                ' stored as 3.
                sBg &= "," & fRound(JMst(j).B_Pos(i0).x \ masuwh, 0)
                sBg &= "," & fRound(JMst(j).B_Pos(i0).y \ masuwh, 0)
            Next
            sKa(sBg, NL(1))
        Next
        ' The whole table is rewritten, one record per line: the name, then ten groups of type, x
        ' and y. It is then read back so memory matches the file.
        My.Computer.FileSystem.WriteAllText("fm/JMst.dat", sBg, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ReadJinMst()
        Disp_SJ_bef(0)
    End Sub

    Sub SaveJDatA_AJ()
        Dim Snc As Boolean
        Dim sBg As String = ""
        msg_JID = JID

        Show_fMsg("", 1, 1, -1, 121, "001", 0, "", 1.0F, "") 'DB不足。
        If fMsgP.rOkFlg = 2 Then Exit Sub
        se_Gasyan()

        For i0 As Integer = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide))
                If .UD(i0).D_Ships(0) > 0 Then            '値がある時
                    JDat(JID).B_SID(i0) = .UD(i0).B_SID
                    JDat(JID).B_Pos(i0).x = .UD(i0).oVec.Vec.relPos.x
                    JDat(JID).B_Pos(i0).y = .UD(i0).oVec.Vec.relPos.y
                End If
            End With
        Next
        ' Saving into the entry at index AJCnt, while under the mode's limit, grows JDat by one.
        ' The new last entry is copied from JMst(0) and named 新規 plus its number. Snc then
        ' triggers a rebuild of the AJ list.
        If JID = AJCnt And AJCnt < AJMax(fIIF0_1(zPMode)) Then 'zPMode>0による陣数制限調整中@(2019.09.07)
            sKa(AJCnt, 1)
            ReDim Preserve JDat(AJCnt)
            JDat(AJCnt) = JMst(0)
            JDat(AJCnt).A_Name = "新規" & AJCnt + 1
            Snc = True
        End If
        'AJのデータに変更、編集

        sBg = ""
        For j As Integer = 0 To UBound(JDat)
            sBg &= JDat(j).A_Name
            For i0 As Integer = 0 To 9
                sBg &= "," & JDat(j).B_SID(i0)
                sBg &= "," & fRound(JDat(j).B_Pos(i0).x \ masuwh, 0)
                sBg &= "," & fRound(JDat(j).B_Pos(i0).y \ masuwh, 0)
            Next
            sKa(sBg, NL(1))
        Next

        My.Computer.FileSystem.WriteAllText("SaveD/JDatA.dat", sBg, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ReadJinDat(1)
        If Snc = True Then
            Set_AJLst()
            cmbAJ.SelectedIndex = SeliAJ
        End If
        Disp_AJ_bef()
    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        saiReadHosei()
    End Sub
    ''' <summary>
    ''' Reloads the correction master, then redraws so the correction label uses the new values.
    ''' </summary>
    Private Sub saiReadHosei()
        ReadHoseiMst()
        DispSentai()
        DispHosei(SelSide, SelFi(SelSide))
    End Sub
    ''' <summary>
    ''' Selects all text on focus so typing replaces the whole name.
    ''' </summary>
    Private Sub txtJName_GotFocus(sender As Object, e As System.EventArgs) Handles txtJName.GotFocus
        txtJName.SelectAll()
    End Sub
    Private Sub iMD_Click(sender As System.Object, e As System.EventArgs) Handles iMD.Click
    End Sub
    ''' <summary>
    ''' Sets the side button image, then re-runs buClick for the current fleet.
    ''' </summary>
    Private Sub buSideClick(ByVal pSide As Integer)
        buSide.BackgroundImage = GSideM(pSide)
        buClick(SelFi(SelSide))
    End Sub
    Private Sub iFace0_MouseLeave(sender As Object, e As System.EventArgs) Handles iFace0.MouseLeave, iFace5.MouseLeave, iFace4.MouseLeave, iFace1.MouseLeave, iFace2.MouseLeave, iFace3.MouseLeave
        lpName.Left = Me.Width
    End Sub
End Class
