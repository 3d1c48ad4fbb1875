' Lets the user scroll and pick entries from the iJBook strip and rearrange the units of the
' selected fleet on the iJin panel, then recomputes the fleet's bonus values. Both panels track a
' drag through clDrP(0) (press point) and clDrP(1) (current point), set by SetClDr in the
' handlers. The flags drFlg, jdrFlg, SelU, SelJ and pr_TmFlg carry state between MouseDown,
' MouseMove and MouseUp, so a drag only works when MouseDown runs first. Every handler returns at
' once while pr_TutoFlg is set. Calc_Hosei_Bt runs after each unit move, and its results go into
' UD().D_JHosei and FD().D_JHosei.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic

Imports VB = Microsoft.VisualBasic

Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

    'Timer

    Private Sub DispJBook()

        ' Each call draws on a new bitmap. The old canvas is held so it can be disposed only after
        ' iJBook shows the new one, so the control never points at a disposed image.
        Dim oldCanvas = jCanvas
        jCanvas = New Bitmap(iJBook.Width, iJBook.Height)
        g = Graphics.FromImage(jCanvas)

        Dim mgHei As Single = 1
        Dim jN As Integer = UBound(jData)
        Dim j As Single
        Dim no As Integer
        Dim mII As Single = 0.15

        ' Scales iJin panel coordinates into one entry cell. For example, j_En.WH.y = 60 and
        ' iJin.Width = 300 give mgHei = 0.2, so a point at x = 150 is drawn 30 pixels into the
        ' cell.
        mgHei = j_En.WH.y / f_11Hensei.iJin.Width

        ' The offset between the two drag points shifts every slot, so the strip follows the
        ' pointer while it is dragged. j_C chooses which axes move.
        Dim fSelP As m_3DMapJikken.vXyz = m_Common.fKaPos(clDrP(1).Pos, clDrP(0).Pos, -1)
        ' The loop covers j_Dn.WH.x + 1 slots, starting at the scroll index j_dID.
        For j = 0 To j_Dn.WH.x
            no = (j_dID + j)
            ' j_dID can go below zero or past the end because of YobunN padding. Slots that map
            ' outside jData stay blank.
            If no > (-1) And no <= jN Then
                With jData(no)
                    '位置の指定
                    plPos.x = j_En.LT.x + (j * j_En.WH.x) + (fSelP.x * j_C.x)
                    plPos.y = j_En.LT.y + (fSelP.y * j_C.y)
                    ' Each stored point in B_Pos is scaled into the cell and then moved to the
                    ' slot origin plPos before it is drawn.
                    For i = 0 To UBound(.B_Pos)
                        m_Common.PostoPos_By(.B_Pos(i), tPos, mgHei)
                        tPos2 = m_Common.fKaPos(tPos, plPos, 1)
                        m_Graphics.Com_SimpleDisp2(g, mG, tPos2, mII, 270)
                    Next
                    ' The entry under the pointer (SelJ, set in iJBook_MouseMove) gets an outline
                    ' the size of one cell, and mSelJ records it.
                    If SelJ = no Then
                        Dim pos As m_3DMapJikken.vXyz = j_En.WH
                        m_Graphics.p = New Pen(m_Common.JColor(0, 0), 1)
                        m_Graphics.com_SimpleSquare(g, plPos, pos, m_Graphics.p)
                        mSelJ = SelJ
                    End If
                End With
            End If
        Next

        g.Dispose()
        iJBook.Image = jCanvas
        If oldCanvas IsNot Nothing Then oldCanvas.Dispose()
        '変更　2020-02-01
        comGifDispBef()

    End Sub

    Private Sub buJ_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buJ.MouseHover
    End Sub

    Private Sub buJ_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buJ.MouseLeave
    End Sub

    Private Sub buJ_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles buJ.MouseMove
    End Sub

    Private Sub buWarEnd_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles buWarEnd.MouseDown
        Dim IniT As Integer
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' The interval is saved before the timer stops, so Cancel can resume at the same speed.
        IniT = GC.TimerInterval
        Me.lCTime.Text = C_Stop
        Me.bTimer.Enabled = False
        VicFlg = txtVic.Text
        ' rMinMax keeps the value read from txtVic within 0 to 3 before the game can end.
        rMinMax(VicFlg, 0, 3)
        If MsgBox("戦闘を終了します。よろしいですか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            ' The timer restarts only if the saved interval is below C_TimMax. Otherwise the
            ' battle stays stopped after Cancel.
            If GC.TimerInterval < C_TimMax Then
                lCTime.Text = IniT
                bTimer.Enabled = True
                bTimer.Interval = IniT
            End If
        Else
            m_MoveAc.GameSet()
        End If

    End Sub

    Private Sub iJin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseDown
        Dim ju As Integer
        Dim pos As m_3DMapJikken.vXyz
        If pr_TutoFlg Then Exit Sub
        SetClDr(clDrP(0), e)
        ' The press point is reduced with reCutN, using cell size jmasuWH and a half-cell offset,
        ' so rePosID can match it against the unit cells in JaPos.
        pos.x = reCutN(e.X, jmasuWH, jmasuWH * 0.5)
        pos.y = reCutN(e.Y, jmasuWH, jmasuWH * 0.5)
        Dim st As Integer = UCoi0(clJFNo).st
        Dim ed As Integer = st + UCoi0(clJFNo).cnt
        ju = rePosID(pos, JaPos, jUr)
        'ｾﾚｸﾄｸﾘｯｸ
        If ju > -1 Then
            ' ju is relative to the fleet's first unit, so the absolute index is st + ju.
            With UD(st + ju)
                ' Only units whose D_Ships(1) is above zero can be picked up. motoPos keeps the
                ' unit's old spot so a unit it is dropped onto can be moved there in MouseUp.
                If .D_Ships(1) > 0 Then
                    jdrFlg = 1
                    SelU = ju
                    motoPos = .oVec.Vec.relPos
                End If
            End With
        End If
    End Sub


    Private Sub iJin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles iJin.MouseLeave
        lpName.Visible = False

    End Sub

    Private Sub iJin_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseMove

        Dim spu As m_3DMapJikken.vXyz
        Dim st As Integer
        Dim ed As Integer
        Dim ju_dsp As Integer
        If pr_TutoFlg Then Exit Sub
        ' This handler returns when reTiming(3) is False, which throttles it. iJBook_MouseMove
        ' does the reverse and returns when it is True.
        If reTiming(3) = False Then Exit Sub
        ' unJby is a form-level field that turns pixels into panel units. iJin_MouseUp reuses it,
        ' so it relies on a MouseMove having run before.
        unJby = 1 / jby
        st = UCoi0(clJFNo).st
        ed = st + UCoi0(clJFNo).cnt
        'マウス「ドラッグ」->選択艦を手動で動かす
        If jdrFlg = 1 And e.Button = Windows.Forms.MouseButtons.Left Then
            Me.DoubleBuffered = True
            spu.x = e.X
            spu.y = e.Y
            With UD(st + SelU)
                'ベクトル描画
                .oVec.Vec.relPos.x = spu.x * unJby
                .oVec.Vec.relPos.y = spu.y * unJby
                ' Keeps the dragged unit inside iJin with a margin of 5.
                InAreaInPos(UD(st + SelU).oVec.Vec.relPos, iJin, 5, unJby)
                '１体目でなければ前にくっつく
                If SelU > 0 Then
                    ' A unit other than the leader is placed relative to the leader UD(st) by
                    ' JinSet. Its facing mAng is then recomputed from its Now and Last points.
                    m_Common.JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, UD(st + SelU).oVec.Vec, UD(st).oVec.Vec.LAng, UD(st + SelU).oVec.Vec.Last, 1.5)
                    m_Math.xy1_2toAngleNomi_Pos(UD(st + SelU).oVec.Vec.Now, UD(st + SelU).oVec.Vec.Last, UD(st + SelU).oVec.Vec.mAng)
                ElseIf SelU = 0 Then
                    '１体目なら全体をまとめて動かす
                    For i = st To ed
                        ' Moving the leader re-applies JinSet to every unit from st to ed, the
                        ' leader included, so the whole group follows it.
                        m_Common.JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, UD(i).oVec.Vec, UD(st).oVec.Vec.LAng, UD(i).oVec.Vec.Last, 1.5)
                        m_Math.xy1_2toAngleNomi_Pos(UD(i).oVec.Vec.Now, UD(i).oVec.Vec.Last, UD(i).oVec.Vec.mAng)
                    Next
                End If
            End With
            comGifDispBef()
            Calc_Hosei_Bt(prSelSide, prSelFn)    '補正計算
            ResetFleetSpec(prSelSide, prSelFn)  'fsを最初のユニットに

        ElseIf jdrFlg = 0 Then
            Calc_Hosei_Bt(prSelSide, prSelFn)    '補正計算
        End If
        spu.x = e.X * unJby
        spu.y = e.Y * unJby
        InAreaInPos(spu, iJin, 5, unJby)
        ' Finds a unit under the pointer other than the one being dragged.
        ju_dsp = rePosID_NotMe(fJoPos(spu, jby), JaPos, jUr, SelU)
        Dim drF As Boolean = False

        ' Outcomes: over another unit while one is held, the label is hidden. Over empty space, or
        ' over a unit while nothing is held (SelU = -1), it is shown.
        If ju_dsp > -1 And SelU > -1 Then
        ElseIf ju_dsp = -1 Then
            'リセットする
            drF = True
        ElseIf ju_dsp > -1 Then
            drF = True
        End If

        lpName.Text = m_frm11.JinJouhou_B(FD(clJFNo))
        m_Utility.HaichiYosumi(lpName, paJin, 2, 0, 0)
        lpName.BringToFront()
        lpName.Visible = drF
        DispJin()

    End Sub

    Private Sub iJin_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJin.MouseUp
        Dim st As Integer
        Dim ed As Integer
        Dim spu As m_3DMapJikken.vXyz
        Dim jui As Integer
        If pr_TutoFlg Then Exit Sub
        ' The release point goes into clDrP(1), so chkMove can compare it with the press point
        ' from MouseDown.
        SetClDr(clDrP(1), e)
        st = UCoi0(clJFNo).st
        ed = st + UCoi0(clJFNo).cnt
        'マウス「ドラッグ」
        If jdrFlg = 0 Then
            ' With nothing held, a right-button release that chkMove accepts hides the panel
            ' through VisiJin_tf(False).
            If chkMove(clDrP, 5, 300) And e.Button = Windows.Forms.MouseButtons.Left Then
            ElseIf chkMove(clDrP, 5, 300) And e.Button = Windows.Forms.MouseButtons.Right Then
                VisiJin_tf(False)
            End If
        End If
        If jdrFlg = 1 Then
            ' With a unit held, a left release that chkMove accepts does nothing more, because
            ' MouseMove has already placed the unit.
            If chkMove(clDrP, 5, 300) And e.Button = Windows.Forms.MouseButtons.Left Then

            ElseIf chkMove2(clDrP, 5) And e.Button = Windows.Forms.MouseButtons.Right And SelU > 2 Then
            Else
                With UD(st + SelU)
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        spu.x = e.X * unJby
                        spu.y = e.Y * unJby
                        InAreaInPos(spu, iJin, 5, unJby)
                        ' If the drop lands on another unit, that unit moves to the dragged unit's
                        ' old spot motoPos, so the two swap places.
                        jui = rePosID_NotMe(fJoPos(spu, jby), JaPos, jUr, SelU)
                        If jui > -1 Then
                            UD(st + jui).oVec.Vec.relPos.x = motoPos.x
                            UD(st + jui).oVec.Vec.relPos.y = motoPos.y
                            '１体目でなければ前にくっつく
                            If jui > 0 Then
                                m_Common.JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, UD(st + jui).oVec.Vec, UD(st).oVec.Vec.LAng, UD(st + jui).oVec.Vec.Last, 1.5)
                                m_Math.xy1_2toAngleNomi_Pos(UD(st + jui).oVec.Vec.Now, UD(st + jui).oVec.Vec.Last, UD(st + jui).oVec.Vec.mAng)
                            End If
                        End If
                        ' The dropped unit is snapped with reCutN on the masuwh grid with a
                        ' half-cell offset.
                        .oVec.Vec.relPos.x = reCutN(spu.x, masuwh, masuwh * 0.5)
                        .oVec.Vec.relPos.y = reCutN(spu.y, masuwh, masuwh * 0.5)
                        '１体目でなければ前にくっつく
                        If SelU > 0 Then
                            m_Common.JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, UD(st + SelU).oVec.Vec, UD(st).oVec.Vec.LAng, UD(st + SelU).oVec.Vec.Last, 1.5)
                            m_Math.xy1_2toAngleNomi_Pos(UD(st + SelU).oVec.Vec.Now, UD(st + SelU).oVec.Vec.Last, UD(st + SelU).oVec.Vec.mAng)
                        End If
                        ' If the leader took part in the move, either dragged or swapped, every
                        ' unit is placed again relative to it.
                        If SelU = 0 Or jui = 0 Then
                            For i = st To ed
                                m_Common.JinSet(UD(st).oVec.Vec, UD(st).oVec.Vec.Last, UD(i).oVec.Vec, UD(st).oVec.Vec.LAng, UD(i).oVec.Vec.Last, 1.5)
                                m_Math.xy1_2toAngleNomi_Pos(UD(i).oVec.Vec.Now, UD(i).oVec.Vec.Last, UD(i).oVec.Vec.mAng)
                            Next
                        End If
                    End If
                    m_Music.se_Qui("501", 1)
                    comGifDispBef()
                End With
            End If
        End If
        ' Always runs, so the next press starts with no unit held.
        jdrFlg = 0
        SelU = -1
        lpName.Text = m_frm11.JinJouhou_B(FD(clJFNo))
        m_Utility.HaichiYosumi(lpName, paJin, 2, 0, 0)
        lpName.BringToFront()
        lpName.Visible = True

        DispJin()
    End Sub

    Private Sub jFn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles jFn0.Click, jFn3.Click, jFn4.Click, jFn2.Click, jFn1.Click
        Dim sp As String
        Dim st As Integer
        If pr_TutoFlg Then Exit Sub
        ' The index is the last character of the control name, so jFn0 to jFn4 give 0 to 4. clJFNo
        ' is this side's first fleet index plus that offset.
        sp = fRight(sender.name, 1)
        prSelFn = CInt(sp)
        clJFNo = FDst(prSelSide).st + prSelFn
        st = UCoi0(clJFNo).st
        ' prSelFn must be set first, because ResetjFnClick uses it to mark the chosen button.
        ResetjFnClick()
        DispJin()
        FaceVisiFalse()
        FaceDisp(clJFNo)
        ChkChaseFalse()
        pr_mChaseUID = -1

        ' The view anchors move to the position of the new fleet's leader.
        GC.DGen = UD(st).oVec.Vec.Now
        AnchorD.Pos = UD(st).oVec.Vec.Now

        comGifDispBef()

        setAutoButton(UD(st).A_Auto)
    End Sub

    ''' <summary>
    ''' Clears all five button images and puts a thumbnail on the selected one. The FD entry that
    ''' matches both the side and the button index sets the auto button from its leader's A_Auto.
    ''' Nothing happens while prSelFn is -1.
    ''' </summary>
    Private Sub ResetjFnClick()
        If prSelFn = -1 Then Exit Sub
        For i As Integer = 0 To 4
            prjFn(i).image = Nothing
        Next
        prjFn(prSelFn).image = Set_ThumbnailImage(Gchk, prjFn(prSelFn))

        For i As Integer = 0 To UBound(FD)
            With FD(i)
                If prSelSide = .A_Side And prSelFn = .A_FNo Then
                    setAutoButton(UD(UCoi0(i).st).A_Auto)
                End If
            End With
        Next
    End Sub

    Private Sub iJBook_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJBook.MouseDown
        If pr_TutoFlg Then Exit Sub
        ' Presses are ignored while the snap animation in iJBook_MouseUp is running.
        If pr_TmFlg Then Exit Sub
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        drFlg = 1
        SetClDr(clDrP(0), e)
        ' drPos_0 keeps the original press point. clDrP(0) is moved as the strip scrolls, but
        ' MouseUp needs the first point.
        drPos_0 = clDrP(0).Pos
    End Sub

    Private Sub iJBook_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles iJBook.MouseLeave
        lpName.Visible = False
    End Sub

    Private Sub iJBook_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJBook.MouseMove
        Dim kaX As m_3DMapJikken.vXyz
        Dim j As Integer
        Dim s As Integer
        If pr_TutoFlg Then Exit Sub
        If reTiming(3) Or pr_TmFlg Then Exit Sub
        SetClDr(clDrP(1), e)
        kaX = m_Common.fKaPos(clDrP(1).Pos, clDrP(0).Pos, -1)
        ' Slot under the pointer. For example, LT.x = 10, WH.x = 50 and e.X = 135 give (125) \ 50
        ' = 2, and with j_dID = 3 that makes SelJ = 5.
        SelJ = (e.X - j_En.LT.x) \ j_En.WH.x + j_dID
        If drFlg Then
            ' Once the drag passes one cell width, j_dID moves one step opposite to the drag. The
            ' press point is then reset, so the offset starts again from zero.
            If Abs(kaX.x) > j_En.WH.x Then
                sKa(j_dID, 0 - Sign(kaX.x))
                clDrP(0).Pos.x = clDrP(1).Pos.x
            End If
            DispJBook()
        Else
            ClearDr(clDrP)
            DispJBook()
            ' Indices first cover jMst and then jDat. For example, with jMst.Length = 4, SelJ = 6
            ' gives source j = 1 and index s = 2.
            If SelJ > -1 And SelJ < (jMst.Length + jDat.Length) Then
                j = 0
                If SelJ > UBound(jMst) Then
                    j = 1
                    s = SelJ - jMst.Length
                Else
                    s = SelJ
                End If
                lpName.Text = m_frm11.JinJouhou(s, j)
                m_Utility.HaichiYosumi(lpName, Me.iJBook, 2, 0, 0)
                lpName.BringToFront()
                lpName.Visible = True
            End If
        End If

    End Sub

    Private Sub iJBook_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iJBook.MouseUp

        Dim wJ As Integer = 10 '表示数
        Dim jh As m_3DMapJikken.vXyz
        Dim crDr As m_3DMapJikken.vXyz
        Dim juC As m_3DMapJikken.vXyz
        If pr_TutoFlg Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then VisiJin_tf(False)
        If drFlg Then
            drFlg = 0
            SetClDr(clDrP(1), e)
            crDr = m_Common.fKaPos(clDrP(0).Pos, clDrP(1).Pos, -1)
            ' An axis steps only when the drag passes half a cell. For example, WH.x = 50 and
            ' crDr.x = -30 give jh.x = -1.
            If Abs(crDr.x) > j_En.WH.x * 0.5 Then jh.x = Sign(crDr.x)
            If Abs(crDr.y) > j_En.WH.y * 0.5 Then jh.y = Sign(crDr.y)
            ''開始位置の判定
            If rMinInMax(j_dID, 0 - YobunN + 1, Ceiling(UBound(jData) / j_Dn.WH.y) - j_Dn.WH.x + YobunN - 1, 0) = False Then
                jh.x = 0
                crDr.x = fKa(drPos_0.x, -clDrP(1).Pos.x)
            End If
            'スライドした分を調整(ﾏｲﾅｽ方向）
            rMinMax(j_dID, 0 - YobunN, UBound(jData) - j_Dn.WH.x + YobunN)
            ' Takes one cell off the offset in the step direction, so the animation settles on a
            ' cell edge.
            crDr.y = jh.y * -j_En.WH.y + crDr.y
            crDr.x = jh.x * -j_En.WH.x + crDr.x
            ' juC is derived from crDr and 1/wJ. It is added to the end point on each of the wJ -
            ' 1 frames. pr_TmFlg blocks the other iJBook handlers while this runs.
            juC = fJoPos(crDr, 1 / wJ)
            pr_TmFlg = True
            ' The animation runs only when chkMove rejects the gesture as a click.
            If chkMove(clDrP, 5, 300) = False Then
                m_Music.se_Qui("402", 1)
                For j As Integer = 1 To wJ - 1
                    sKaPos(clDrP(1).Pos, juC, 1)
                    DispJBook()
                    Wait(0.001)
                Next
            End If
            pr_TmFlg = False
            If j_C.y <> 0 Then
            End If
            If j_C.x <> 0 Then
                ' The step is applied to j_dID only when j_C.x is not zero. j_dID is then held
                ' within the padded range.
                sKa(j_dID, jh.x)
                rMinMax(j_dID, 0 - YobunN, Ceiling(UBound(jData) / j_Dn.WH.y) - j_Dn.WH.x + YobunN)
            End If

            If e.Button = Windows.Forms.MouseButtons.Left Then
                ''クリックSE
                If chkMove(clDrP, 5, 300) Then
                    If SelJ >= 0 And SelJ <= UBound(jData) Then
                        ''チップ表示
                        dispJinBef()
                        m_Music.se_Qui("501", 1)

                        DispJin()
                        Calc_Hosei_Bt(prSelSide, prSelFn)    '補正計算
                        ResetFleetSpec(prSelSide, prSelFn)  'fsを最初のユニットに
                    End If
                End If
                ClearDr(clDrP)
                DispJBook()
            End If
            crDrReset(clDrP, e)
        End If
        drFlg = 0
        pr_TmFlg = False
    End Sub


    ''' <summary>
    ''' Negative side or fleet arguments return -1, with a range from 0 to UBound(UD). Otherwise it
    ''' returns the fleet index from RetFsFntoFi, and the range runs from that fleet's first unit to
    ''' first plus cnt.
    ''' </summary>
    Public Function GetfSteduStedfromSideFn(ByVal pSide As Integer, ByVal pFn As Integer, _
                                            ByRef rst As Long, ByRef red As Long) As Integer

        Dim mFi As Integer = -1
        rst = 0
        red = UBound(m_Data.UD)
        GetfSteduStedfromSideFn = mFi
        If pSide > -1 And pFn > -1 Then
            mFi = m_frm2.RetFsFntoFi(pSide, pFn)
            rst = m_Data.UCoi0(mFi).st
            red = rst + m_Data.UCoi0(mFi).cnt
            GetfSteduStedfromSideFn = mFi
        End If
    End Function

    Public Sub Calc_Hosei_Bt(Optional ByVal pSide As Integer = -1, Optional ByVal pFn As Integer = -1)
        Dim rst As Long
        Dim red As Long
        Dim mFi As Integer = GetfSteduStedfromSideFn(pSide, pFn, rst, red)
        Dim u0() As m_3DMapJikken.vXyz
        Dim mArray(,) As Integer
        ReDim mArray(10, 10)
        Dim haba As Integer
        Dim HoseiMax(2) As Single
        Dim uCnt As Integer
        ' If no fleet was found, no bonus values are changed.
        If mFi = -1 Then Exit Sub
        ReDim u0(UCoi0(mFi).cnt)
        uCnt = 0
        '位置の数値を入れる-----------------------------------
        For i As Long = rst To red
            With UD(i)
                If .D_Ships(0) > 0 Then
                    ' Cell coordinates come from integer division. For example, relPos.x = 130
                    ' with masuwh = 40 gives 3.
                    u0(uCnt).x = .oVec.Vec.relPos.x \ masuwh
                    u0(uCnt).y = .oVec.Vec.relPos.y \ masuwh
                    mArray(u0(uCnt).x, u0(uCnt).y) = 1
                    sKa(uCnt, 1)
                End If
            End With
        Next
        '-----------------------------------------------------
        uCnt = 0
        ' uCnt moves forward only for units with D_Ships(0) above zero, the same rule as the first
        ' pass, so u0(uCnt) refers to the same unit in both passes.
        For i As Long = rst To red
            With UD(i)
                For j = 0 To UBound(HoseiMax)
                    .D_JHosei(j) = 0
                Next

                If .D_Ships(1) > 0 Then
                    Dim mSzi As Single = 1 * pSpecby
                    ' When D_Ships(1) is below half of D_Ships(0), mSzi is adjusted by that ratio
                    ' through sJo. For example, 10 and 3 give 3 / 5 = 0.6.
                    If .D_Ships(1) < .D_Ships(0) * 0.5 Then
                        sJo(mSzi, .D_Ships(1) / (.D_Ships(0) * 0.5))
                    End If
                    '弦モード(t)処理
                    For j = 0 To 2
                        ' For each of the three modes, subHoseiCal gives haba from this unit's
                        ' cell and all the cells. It is added to HoseiMax(j), weighted by mSzi.
                        subHoseiCal(u0(uCnt), u0, haba, j)
                        sKa(HoseiMax(j), haba * mSzi)
                    Next

                End If
                If .D_Ships(0) > 0 Then sKa(uCnt, 1)

            End With
        Next
        For m = 0 To UBound(HoseiMax)
            ' Only the lower bound matters here, because the upper bound is the value itself.
            ' Negative totals become 0 before they are copied to the fleet.
            rMinMax(HoseiMax(m), 0, HoseiMax(m))
            FD(mFi).D_JHosei(m) = HoseiMax(m)
        Next
    End Sub


End Class
