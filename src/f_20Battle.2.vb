' Handles the battle form's closing, battle music choice, start-up order, scripted tutorial
' animations, zoom-label layout, debug-control visibility and per-entry FD values built from
' attribute masters. State is shared through GC and module-level arrays such as UD, FD, AMst and
' AtbMst rather than passed as arguments. Each tutorial routine changes a view or unit value,
' redraws with comGifDispBef, DispJBook or DispJin, and waits between frames. Tuto_Idou and
' Tuto_iJin put back the values they saved at entry.
Imports privaza.m_Data, privaza.m_Common, privaza.m_Utility, privaza.m_Math, privaza.m_Img, privaza.m_frmShow
Imports privaza.m_3DMapJikken, privaza.m_Emb, privaza.f_99Debug, privaza.m_msg, privaza.m_frm2
Imports privaza.f_30Org, privaza.m_Music, System.Drawing

#Const DEBUGING = 0


Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

    '1666クリア タイマー方式
    '無操作での遷移部分に影響を及ぼすので　特徴を全て記録

    Private Sub f_FormClosing(sender As Object, e As FormClosingEventArgs) _
                  Handles Me.FormClosing
        ' Whether the timer was running is saved so buStop_Syori is called before the dialog and a
        ' second time after it only in that case.
        Dim bo As Boolean = bTimer.Enabled
        If bo Then
            buStop_Syori()
        End If
        If e.CloseReason = CloseReason.UserClosing Then
            Dim aa As String = "ゲームを終了します。" & NL(1) & _
                "開戦後の情報は保存されませんがよろしいですか？"
            Show_fMsg(aa, 1, 1, -1, -1, "001", 0, "", 1.0F, "")
            If fMsgP.rOkFlg = 1 Then '終了処理   戦闘情報保存の話が有った場合の話
                SaveCoTxt()
                AllExit()
            End If
            ' Every user close is cancelled, confirmed or not. A confirmed close leaves through
            ' SaveCoTxt and AllExit instead, and other close reasons are never cancelled here.
            e.Cancel = True
        End If
        If bo Then
            buStop_Syori()
        End If
    End Sub

    Sub mu_BattleSet()
        ' The default track number is the stage number plus 10. It is used as is unless stages 6
        ' to 9 change it or a selection in GC.muSel(1) replaces it.
        Dim ii = GC.SelStage + 10
        If GC.muSel(1) = "" Then '戦闘開始時点で、指定方法
            Select Case GC.SelStage
                Case 6 To 9
                    sKa(ii, 4) '戦闘曲は非ランダム
            End Select
        Else
            ' "99" means random: the muUID of every muMst entry with muCate 1 is collected, and
            ' one of them is picked by rRndCI.
            If GC.muSel(1) = "99" Then
                Dim ss(0) As String, na As Integer
                na = 0
                For ui = 0 To UBound(muMst)
                    With muMst(ui)
                        If .muCate = 1 Then '戦闘BGM
                            ReDim Preserve ss(na)
                            ss(na) = .muUID
                            sKa(na, 1)
                        End If
                    End With
                Next ui
                ii = ss(rRndCI(UBound(ss), 0))
            Else
                ii = GC.muSel(1)
            End If
        End If
        ' The same RetStr0(ii, 2) string is queued and stored in GC.muNow, so the recorded current
        ' track matches the one that plays.
        mu_Qui(RetStr0(ii, 2), 1)
        GC.muNow = RetStr0(ii, 2)
    End Sub

    Public Sub StartSettei()
        ' Order matters: background, then music, then SetZero, then the people (Set_JinPan) before
        ' the first draw.
        BGRandom(iBack)
        mu_BattleSet()
        SetZero()
        Set_JinPan() '人物先
        comGifDispBef()
    End Sub

    Private Sub Tutorial_2()
        'チュートリアル　敵
        Dim pFlgSusu = 1
        ' The second argument to Show_fMsg is 0 only when this tutorial has never been seen, and
        ' tFlg(2) is then marked so later showings pass 1.
        If GC.tFlg(2) = 0 Then pFlgSusu = 0
        GC.tFlg(2) = 1
        ReadtutoRenzokumsg(2000)
        Show_fMsg("", pFlgSusu, 0, -1, 300, "001", 0, "", 1.0F, "") '１２開戦シーン
    End Sub

    Private Sub Tuto_Idou()
        Dim ii As Integer, g As Integer
        Dim DGen0 = GC.DGen
        With DGen0
            For i As Integer = 0 To 3
                For j As Integer = 0 To 20
                    ' The angles come out as 45, 135, 225 and 315, so the view pans diagonally for
                    ' 21 frames each, moving 15 units along Dxy per frame.
                    ii = reMod(i * 90 + 45, 360)
                    g = getMinMax(j * 10, 0, 50)
                    g = 15
                    plPos.x = Dxy(ii).x * g
                    plPos.y = Dxy(ii).y * g
                    GC.DGen.x += plPos.x
                    GC.DGen.y += plPos.y
                    comGifDispBef()
                    Wait(0.02)
                Next
            Next
            Wait(0.4)
            ' The pan only shows the motion, and the saved centre is put back before the last
            ' redraw.
            GC.DGen = DGen0
            comGifDispBef()
        End With
    End Sub

    Private Sub Tuto_Zoom(ByVal pFugou As Integer)
        Dim ba As Single
        For i As Integer = 0 To 13
            ' The step given to sKa is pFugou * 0.05, for example 0.05 when pFugou is 1.
            sKa(GC.Dfby, pFugou * 0.05)
            rMinMax(GC.Dfby, ZMin, ZMax)
            Dfby_Izon()
            ' After Dfby_Izon, the view is re-centred on AnchorD.Pos and corrected by DGenTotonoe
            ' before drawing.
            GC.DGen = AnchorD.Pos
            DGenTotonoe()
            comGifDispBef()
            Wait(0.02)
            ba = GC.Dfby
            ' The loop stops as soon as Dfby sits on either limit, so at most 14 frames are drawn.
            If ba = ZMin Or ba = ZMax Then Exit For
        Next
    End Sub

    Private Sub Tuto_JinBook()
        clDrP(0).Pos.x = 0
        Dim cliBook As Integer    '現在のフレーム番号展開用
        Dim sc As Integer = 1     '1:加値、-1:減値
        For i As Integer = 0 To 1
            If i = 1 Then sc = -1
            For j As Integer = 0 To 30
                sKa(cliBook, sc)
                ' The book position is derived only from the frame counter (cliBook * 5). The
                ' second pass uses sc = -1 to run the pages the other way.
                clDrP(1).Pos.x = cliBook * 5
                DispJBook()
                Wait(0.02)
            Next
            Wait(0.2)
        Next
    End Sub

    Private Sub Tuto_iJin()
        Dim ii As Integer, g As Integer
        Dim jinPHo As UnitData = UD(1)
        ' Screen offsets are multiplied by unJby (1 / jby) to turn them into relPos units.
        unJby = 1 / jby
        Dim jinPos0 = UD(1).oVec.Vec.relPos
        With UD(1)
            For i As Integer = 0 To 42
                ii = reMod(i * 15, 360)
                ' The angle steps 15 degrees per frame and wraps through reMod, while the radius
                ' input i * 2 goes through getMinMax with bounds 0 and 30. For example, at i = 20
                ' the angle is 300 and the input is 40.
                g = getMinMax(i * 2, 0, 30)
                plPos.x = Dxy(ii).x * g
                plPos.y = Dxy(ii).y * g
                .oVec.Vec.relPos.x = jinPos0.x + plPos.x * unJby
                .oVec.Vec.relPos.y = jinPos0.y + plPos.y * unJby
                InAreaInPos(UD(1).oVec.Vec.relPos, iJin, 5, unJby)
                DispJin()
                Wait(0.05)
            Next
            ' The unit saved at entry is assigned back, so the spiral leaves UD(1) as it found it.
            UD(1) = jinPHo
        End With
    End Sub

    Private Sub Tuto_LastGuriguri(Optional ByVal pflg As Integer = 0)
        '　pFlg 0 = 目標設定 1 = 中間設定 2 LAng 設定
        Dim pPos As vXyz
        Dim ii As Integer, g As Integer
        Dim ws As Single = 0.07
        Dim j = 22
        If pflg > 0 Then j = 25
        Dim DGen0 = GC.DGen
        With UD(0)
            For i As Integer = 0 To j
                ' The side and frame selections, and their pr_ copies, are reset to 0 on every
                ' frame before the route is rebuilt.
                clSide = 0
                clFNo = 0
                clrFno = 0
                pr_clSide = clSide
                pr_clrFno = clrFno
                ii = reMod(i * 15, 360)
                g = getMinMax(i * 10, 0, 300)
                pPos.x = Dxy(ii).x * g
                pPos.y = Dxy(ii).y * g
                ' pflg 0 moves the target Last and places Midd halfway from Now, pflg 1 moves only
                ' Midd, and pflg 2 only turns LAng. Unlike Tuto_Idou, GC.DGen is never changed, so
                ' there is nothing to restore.
                Select Case pflg
                    Case 0
                        .oVec.Vec.Last = fKaPos(DGen0, pPos, 1)
                        .oVec.Vec.Midd = fJoPos(fKaPos(.oVec.Vec.Now, .oVec.Vec.Last, 1), 0.5)
                    Case 1
                        .oVec.Vec.Midd = fKaPos(DGen0, pPos, 1)
                    Case 2
                        .oVec.Vec.LAng = ii
                End Select
                ' The route of unit 0 is recomputed from the changed vector before each redraw.
                SetRoutData(0)
                comGifDispBef()
                Wait(ws)
            Next
        End With
    End Sub

    Private Sub Set_lz()
        iKirikae0.BackgroundImage = Image.FromFile("Gazo/turn.gif")
        iKirikae0.Tag = 0
        ' Every label and turn button is centred from the sizes of lz00 and iKirikae0, so all zoom
        ' panels assume controls of the same size.
        Dim xx As Integer = (iZoom0.Width - lz00.Width) * 0.5
        Dim kx As Integer = (iZoom0.Width - iKirikae0.Width) * 0.5
        Dim yy As Integer = iZoom0.Height * 0.5 + lz00.Height
        For i As Integer = 0 To UBound(lZ)
            ' Controls are found by name, so iZoom, iKirikae and lZ controls must exist for every
            ' index in the bounds of lZ.
            iZoom(i) = Controls("iZoom" & i)
            iKiri(i) = Controls("iKirikae" & i)
            For j As Integer = 0 To UBound(lZ, 2)
                lZ(i, j) = Controls("lZ" & i & j)
                With lZ(i, j)
                    .Parent = iZoom(i)
                    .Left = xx
                    If j = 0 Then
                        .Top = yy
                    Else
                        ' Labels stack upward, each 1.5 label heights above the one before.
                        .Top = lZ(i, j - 1).Top - .Height * 1.5
                    End If
                    ' Label j shows the square of j + 1, padded by RetStr to width 2: 1, 4, 9 and
                    ' so on.
                    .Text = "ｘ" & RetStr((j + 1) ^ 2, 2, " ")
                End With
            Next
            With iKiri(i)
                .Parent = iZoom(i)
                .Left = kx
            End With
        Next
    End Sub

    Public Sub SetDebObj()
        Dim bo = GetFlg_PMode()
        buWarEnd.Visible = bo
        lSpec.Visible = bo
        chkFInfo.Visible = bo
        chkMark1.Visible = bo
        l1.Visible = bo
        l2.Visible = bo
        l3.Visible = bo
        l08.Visible = bo
        l09.Visible = bo
        l4.Visible = bo
        buReset.Visible = bo
        lZa.Visible = bo
        txtVic.Visible = bo
        ' The command panel is cut off where buJ begins.
        paCom.Width = buJ.Left
    End Sub

    Private Sub SetFD_000()
        Dim aui(3) As Long
        For i As Integer = 0 To UBound(FD)
            With FD(i)
                Dim sbo As Boolean
                Dim fIp As Single = 0, fBc As Single = 0
                Dim fii As Integer = 0, fBi As Integer = 0
                ' An AUID that maps to -1 has no master, and its slot adds nothing.
                aui(0) = rAUIDtoAi(.AUID(0))
                sbo = aui(0) > -1
                If sbo Then
                    With AMst(aui(0))
                        fIp = AtbMst(.C_Atb).IntPts * 2
                        fii = .B_Int(2)
                    End With
                End If
                aui(3) = rAUIDtoAi(.AUID(3))
                sbo = aui(3) > -1
                If sbo Then
                    With AMst(aui(3))
                        sKa(fIp, AtbMst(.C_Atb).IntPts)
                        fii = Get_AorB(fii, .B_Int(2), "big")
                    End With
                End If
                ' The larger B_Int(2) is scaled by 0.002 before going to sKa. For example, 250
                ' gives 0.5, and the total then goes through getMinMax with bounds 0.05 and 0.75.
                sKa(fIp, fii * 2 * 0.001)
                FD(i).Fl_Int = getMinMax(fIp, 0.05, 0.75)
                fIp = 0
                fii = 0
                sbo = aui(0) > -1
                If sbo Then
                    With AMst(aui(0))
                        fIp = AtbMst(.C_Atb).IntPts * 2
                        fii = .B_Int(2)
                    End With
                End If
                ' This loop also fills aui(1) and aui(2), which the Fl_Bel loop below reads
                ' without looking them up again.
                For ii = 1 To 3
                    aui(ii) = rAUIDtoAi(.AUID(ii))
                    sbo = aui(ii) > -1
                    If sbo Then
                        With AMst(aui(ii))
                            sKa(fIp, AtbMst(.C_Atb).IntPts)
                            fii = Get_AorB(fii, .B_Int(2), "big")
                        End With
                    End If
                Next
                sKa(fIp, fii * 2 * 0.001)
                FD(i).Fl_IntS = getMinMax(fIp, 0.3, 0.75)
                'Fl_Int 0.1-0.75ぐらい
                sbo = aui(0) > -1
                If sbo Then
                    With AMst(aui(0))
                        fBc = AtbMst(.C_Atb).BelPts * 2
                        fBi = .B_Att(2)
                    End With
                End If
                For ii = 1 To 2
                    sbo = aui(ii) > -1
                    If sbo Then
                        With AMst(aui(ii))
                            ' Slots 1 and 2 weigh BelPts by 1.5, while slot 0 uses double.
                            sKa(fBc, AtbMst(.C_Atb).BelPts * 1.5)
                            fBi = Get_AorB(fBi, .B_Att(2), "big")
                        End With
                    End If
                Next
                sKa(fBc, fBi * 2 * 0.001)
                FD(i).Fl_Bel = getMinMax(fBc, 0.1, 0.75)
            End With
        Next
    End Sub

End Class
