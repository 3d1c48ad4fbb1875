''' <summary>
''' Draws a 200-pixel minimap window beside the battle form and lets the mouse drive the battle
''' view's zoom and position. SetSizeNado must run before f_22mmapDisp, because it fills in disSize
''' (the bitmap size) and B_Half (half the battle client size) that the redraw uses. Each redraw
''' builds a fresh bitmap. On it the code draws a grid, the space objects, every unit icon, and a
''' rectangle around GC.DGen sized from the current zoom, then swaps the bitmap into imMap. The
''' wheel and a drag on panZoom both change GC.Dfby within ZMin..ZMax and then have the battle form
''' refresh.
''' </summary>
Public Class f_22MMap
    ''' <summary>
    ''' 1 while a drag on panZoom is under way, 0 otherwise; while it is 1, hovering the map does
    ''' not change the zoom bar's visibility.
    ''' </summary>
    Dim drFlg As Integer
    ''' <summary>
    ''' Element 0 is the y where the drag is measured from, element 1 the latest y.
    ''' </summary>
    Dim drPos(1) As m_3DMapJikken.vXyz
    Dim disSize As m_3DMapJikken.vXyz

    Dim B_Half As m_3DMapJikken.vXyz
    Dim ZoomSt As Single     'ズームバーの最初の位置

    Private Const mMWH As Integer = 200    'ミニマップのサイズ
    ''' <summary>
    ''' Scale from world positions to minimap pixels, applied to every object, unit and frame
    ''' corner.
    ''' </summary>
    Private Const mMby As Single = 0.02

    ''' <summary>
    ''' Grid spacing in minimap pixels; nine lines per axis at 20..180 stay inside the 200-pixel
    ''' map.
    ''' </summary>
    Dim VL_beyo As Integer = 20

    Private Const ZMax As Double = 1.25         '遊び画用ズーム
    Private Const ZMin As Double = 0.05         '遊び画用ズーム


    Dim prnotj As Integer
    Dim prtPos As m_3DMapJikken.vXyz
    Dim prtPos2 As m_3DMapJikken.vXyz
    Dim prH As m_3DMapJikken.vXyz
    Dim prby As Single

    ''' <summary>
    ''' Corners of the view frame in drawing order, so corners 0 and 2 are diagonal.
    ''' </summary>
    Dim prtP(3) As m_3DMapJikken.vXyz
    Dim prWflg As Boolean

    Public Sub StartSettei()
        SetZero()

        f_22mmapDisp()
    End Sub
    Public Sub SetZero()
        SetSizeNado()
    End Sub

    Public Sub SetSizeNado()
        Dim nClSize As Size = f_20Battle.ClientSize
        Dim SZ As m_3DMapJikken.vXyz
        SZ.x = mMWH
        SZ.y = mMWH

        B_Half.x = nClSize.Width * 0.5
        B_Half.y = nClSize.Height * 0.5

        ' panZoom is then pinned to the right edge at full height and starts hidden until the
        ' cursor reaches it.
        ClientSize = New Size(SZ.x, SZ.y)
        With panZoom
            .Left = SZ.x - panZoom.Width

            .Top = 0
            .Height = SZ.y
            .BackgroundImage = Image.FromFile("Gazo/zoomG.gif")
            .BorderStyle = BorderStyle.None
            .Visible = False
        End With


        With imMap
            .Left = 0
            .Top = 0
            .Width = mMWH
            .Height = mMWH
        End With
        panZoom.BringToFront()

        sKaPos(disSize, SZ, 1)

        BackgroundImage = f_20Battle.iBack.BackgroundImage

        SetBasyo()
    End Sub

    Private Sub SetBasyo()
        Dim st As New Point
            With f_20Battle
                ' Places the minimap to the left of the battle form, overlapping it, and 33 pixels
                ' below its top.
                st.X = .Left - Width / 1.5
                st.Y = .Top + 33
            End With

        Location = st
    End Sub

    Private Sub imMap_MouseHover(sender As Object, e As EventArgs) Handles imMap.MouseHover
        Me.Select()
    End Sub

    Private Sub f_22MMap_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave, imMap.MouseLeave, panZoom.MouseLeave
        '選択状態をフォームから親に戻す
        If Not ClientRectangle.Contains(PointToClient(Cursor.Position)) Then f_20Battle.Select()
    End Sub

    Private Sub panZoom_MouseLeave(sender As Object, e As EventArgs) Handles panZoom.MouseLeave
        panZoom.Visible = False
    End Sub

    Private Sub imMap_MouseDown(sender As Object, e As MouseEventArgs) Handles imMap.MouseDown
        Dim tp As m_3DMapJikken.vXyz
        m_Common.SetClPos(tp, e)
        m_Common.sJoPos(tp, 50)
        m_Common.CopyPos(GC.DGen, tp)
    End Sub

    Private Sub imMap_MouseMove(sender As Object, e As MouseEventArgs) Handles imMap.MouseMove
        If drFlg = 0 Then panZoom.Visible = rPosInObj(e.X, e.Y, panZoom, 1)
    End Sub

    Private Sub imMap_MouseUp(sender As Object, e As MouseEventArgs) Handles imMap.MouseUp
        f_20Battle.comGifDispBef()
    End Sub


    Private Sub imMap_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        ' One wheel notch (Delta 120) changes the zoom by -0.06, so rolling forward zooms toward
        ' ZMin.
        GC.Dfby = GC.Dfby + e.Delta * -0.0005
        rMinMax(GC.Dfby, ZMin, ZMax)
        f_20Battle.Dfby_Izon()
        f_20Battle.comGifDispBef()
        f_20Battle.l2Disp()
    End Sub


    Private Sub panZoom_MouseDown(sender As Object, e As MouseEventArgs) Handles panZoom.MouseDown
        drFlg = 1
        drPos(0).y = e.Y
        ZoomSt = GC.Dfby
    End Sub

    Private Sub panZoom_MouseMove(sender As Object, e As MouseEventArgs) Handles panZoom.MouseMove
        If drFlg Then
            If m_Utility.reTiming(2) Then
                drPos(1).y = e.Y

                ' Each pixel dragged changes the zoom by 0.01 from the value at the anchor; 30
                ' pixels down from 0.5 gives 0.8.
                GC.Dfby = ZoomSt + (drPos(1).y - drPos(0).y) * 0.01
                ' When f_rMinMax returns True, the anchor moves to the current y and zoom, so
                ' later offsets are measured from here.
                If m_Utility.f_rMinMax(GC.Dfby, ZMin, ZMax) Then
                    drPos(0).y = e.Y
                    ZoomSt = GC.Dfby
                End If
                f_20Battle.Dfby_Izon()
                f_20Battle.comGifDispBef()
                f_20Battle.l2Disp()
            End If
        End If

    End Sub

    Private Sub panZoom_MouseUp(sender As Object, e As MouseEventArgs) Handles panZoom.MouseUp
        drFlg = 0
    End Sub

    ' The last pen this map made. It stays in m_Graphics.p for others until the next redraw.
    Private prPen As Pen

    Private Sub SetPen(c As Color)
        ' Only the pen this form made is disposed, so repeated SetPen calls during one redraw do
        ' not pile up pens.
        If prPen IsNot Nothing Then prPen.Dispose()
        prPen = New Pen(c)
        p = prPen
    End Sub

    Public Sub f_22mmapDisp()

        Dim i As Integer
        Dim v As Integer
        Dim j As Integer
        Dim Pavc As m_Common.ObjVec
        Dim d As Single
        Dim pf As m_3DMapJikken.vXyz
        DoubleBuffered = True

        Dim bmp As New Bitmap(CInt(disSize.x), CInt(disSize.y))
        ' The shared m_Graphics.g points at this bitmap until it is disposed at the end of the
        ' redraw.
        m_Graphics.g = Graphics.FromImage(bmp)

        ' prby is the inverse of the zoom, e.g. Dfby 0.5 gives 2, and is used to size the view
        ' frame.
        prby = 1 / GC.Dfby

        prH = fJoPos(B_Half, prby)
        SetPen(Color.DimGray)

        If 1 Then
            ' v = 0 draws vertical lines (x = j*20, y from 0 to 10000) and v = 1 horizontal ones;
            ' prnotj is 1 - v, so it picks which coordinate gets the step.
            For v = 0 To 1
                prnotj = 1 - v
                For j = 1 To 9

                    SetPos(prtPos, prnotj * (j * VL_beyo) + v * 0,
                           prnotj * 0 + v * (j * VL_beyo)
                           )
                    '通常
                    SetPos(prtPos2, prnotj * (j * VL_beyo) + v * 10000,
                           prnotj * 10000 + v * (j * VL_beyo)
                           )



                    SetPen(Color.DimGray)   '濃く
                    Com_SimpleLine(m_Graphics.g,
                                   p,
                                   prtPos,
                                   prtPos2,
                                   dPos,
                                   dPos)
                Next

            Next
        End If


        '戦場の設定にて編集の宇宙Objを設置する

        For Each Pavc In AstD
            ' Entries with a negative GID are skipped. GID 0 and 19 are drawn with the wrap flag
            ' off, and all others with it on. GID 1 also gets a red pen and is drawn at 0.12
            ' instead of 0.02.
            If Pavc.GID > -1 Then
                d = 0
                SetPen(Color.Orange)   '濃く
                prWflg = False
                Select Case Pavc.GID
                    Case 0, 19
                    Case Else
                        prWflg = True
                        If Pavc.GID = 1 Then
                            d = 0.1
                            SetPen(Color.Red)   '色違く              
                        End If
                End Select

                DisBugID = 0
                pf = fJoPos(Pavc.Vec.Now, mMby)
                If pf.x = 0 Then
                    pf = pf
                End If
                If pf.y = 0 Then
                    pf = pf
                End If

                Common_GifDisp_Pos(m_Graphics.g,
                                   GAst(Pavc.GID),
                                   fJoPos(Pavc.Vec.Now, mMby),
                                   Pavc.Vec.Ang,
                                   mMby + d,
                                   dPos,
                                   prWflg,
                                   1,
                                   1,
                                   1,
                                   1
                                   )
            End If
        Next


        For i = 0 To UBound(m_Data.UComi)
            ' UComi holds indices into UD, and each unit's pen takes its fleet's colour.
            With UD(UComi(i))

                SetPen(FlProp(.A_Side, .A_FNo).lColor)   '濃く


                DisBugID = 1

                Common_GifDisp_Pos(m_Graphics.g,
                                   G_1Ship(.A_Side, .oVec.GID),
                                   fJoPos(.oVec.Vec.Now, mMby),
                                   .oVec.Vec.Ang,
                                   0.049999997F,
                                   dPos, True, 1, 1, 1, 1)

                ' Only the player side's unit number 0 also gets the larger 0.12 icon at its Last
                ' position and LAng angle.
                If .A_Side = GC.PSide And
                   .A_UNo = 0 Then
                    'プレイヤーの本体アイコン表示

                    DisBugID = 2

                    Common_GifDisp_Pos(m_Graphics.g,
                                       GLast(.A_Side, .A_FNo),
                                       fJoPos(.oVec.Vec.Last, mMby),
                                       .oVec.Vec.LAng,
                                       0.12,
                                       dPos,
                                       False,
                                       1,
                                       1,
                                       1,
                                       1)
                End If
            End With
        Next

        ' Two opposite corners come from GC.DGen offset by prH in both directions, and corners 1
        ' and 3 mix their x and y to close an axis-aligned rectangle.
        prtP(0) = fKaPos(GC.DGen, prH, -1)
        prtP(2) = fKaPos(GC.DGen, prH, 1)
        prtP(1).x = prtP(2).x
        prtP(1).y = prtP(0).y
        prtP(3).x = prtP(0).x
        prtP(3).y = prtP(2).y

        For i = 0 To UBound(prtP)
            ' The corners are scaled in place only after all four are set, since corners 1 and 3
            ' copy from the unscaled 0 and 2.
            sJoPos(prtP(i), mMby)
        Next

        SetPen(AColor(GC.PSide))   '濃く
        comDispWaku_BefBef(m_Graphics.g,
                          prtP(0),
                          prtP(1),
                          prtP(2),
                          prtP(3))

        m_Graphics.g.Dispose()
        ' The old image is disposed only after the new bitmap is assigned, so imMap never shows a
        ' disposed image.
        Dim oldImg As Image = imMap.Image
        imMap.Image = bmp
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub

End Class
