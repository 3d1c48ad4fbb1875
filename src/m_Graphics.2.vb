' Draws sprites, outlines, lines and circles onto a GDI+ Graphics surface and loads images into
' PictureBox backgrounds. The rotating draws build two edge vectors from an angle and a scale: p1
' runs along the image width and p2 along its height. They subtract half the sum of those vectors
' to centre the image, then pass three corners to DrawImage. The intermediates live in
' module-level scratch fields (sx, sy, d, p1, p2, mmx, mmy, w_by, h_by, CosD, SinD, Line4), so
' each call overwrites them and calls must not overlap across threads. Circles, frames and
' Com_DrawPorigon draw with the shared pen p, which must be assigned first.
Partial Module m_Graphics


    Sub ComCirclDisp(pg As Graphics, ByRef pVec As m_Common.VectorD, pGen As m_3DMapJikken.vXyz, pr As Integer)
        ' Circles the current position of the vector by delegating to the position overload.
        ComCirclDisp_Pos(pg, pVec.Now, pGen, pr)
    End Sub
    Sub ComCirclDisp_Pos(pg As Graphics, ByRef pPos As m_3DMapJikken.vXyz, pGen As m_3DMapJikken.vXyz, pr As Integer)
        ' The centre is the offset position that m_Common.fKaPos returns for pPos against pGen
        ' with sign -1.
        Dim nowP2 = m_Common.fKaPos(pPos, pGen, -1)
        ' The bounding box is the centre minus the radius, with a size of twice the radius; for
        ' pr=5 at (100,50) it is (95,45,10,10).
        pg.DrawEllipse(p, nowP2.x - pr, nowP2.y - pr, pr * 2, pr * 2)
    End Sub


    ''' <summary>
    ''' Outlines a rectangle whose corner is pSPos and whose size is pEPos, rotated by the global
    ''' angle GC.DAng about that corner.
    ''' </summary>
    Sub com_SimpleSquare(pg As Graphics, pSPos As m_3DMapJikken.vXyz, pEPos As m_3DMapJikken.vXyz, pp As Pen)

        sx = pSPos.x
        sy = pSPos.y

        ' The angle is converted from degrees to radians; only GC.DAng is used, with no per-call
        ' angle.
        d = m_Math.reMod(0 + m_Common.GC.DAng, 360) * Math.PI / 180
        w_by = pEPos.x
        h_by = pEPos.y

        CosD = Math.Cos(d)
        SinD = Math.Sin(d)

        ' p1 is the rotated width edge and p2 the rotated height edge, kept perpendicular; at 90
        ' degrees p1=(0,w) and p2=(-h,0).
        p1.x = w_by * CosD
        p1.y = w_by * SinD
        p2.x = -h_by * SinD
        p2.y = h_by * CosD


        ' The corners run start, start+p1, start+p1+p2, start+p2, so the polygon closes back on
        ' the starting corner.
        Line4 = {New Point(sx, sy),
                 New Point(sx + p1.x, sy + p1.y),
                 New Point(sx + p1.x + p2.x, sy + p1.y + p2.y),
                 New Point(sx + p2.x, sy + p2.y)}

        pg.DrawPolygon(pp, Line4)
    End Sub

    ''' <summary>
    ''' Turns the positions pPos into the points rPt that Com_DrawPorigon draws.
    ''' </summary>
    Sub rePoint_fromPosArr(ByRef rPt() As Point, pPos() As vXyz)
        ' rPt is filled in place and never resized, so it needs at least as many elements as pPos;
        ' CInt rounds each coordinate to the nearest integer.
        For i As Integer = 0 To UBound(pPos)
            rPt(i) = New Point(CInt(pPos(i).x), CInt(pPos(i).y))
        Next
    End Sub
    Sub Com_DrawPorigon(pg As Graphics, pPoint() As Point, Optional pImg As Image = Nothing)

        Dim Rinkaku As Point()
        Rinkaku = pPoint

        ' Outlines the closed polygon with the shared pen p.
        pg.DrawPolygon(p, Rinkaku)
    End Sub
    Sub Com_SimpleLine(pg As Graphics, pp As Pen, stPos As m_3DMapJikken.vXyz, edPos As m_3DMapJikken.vXyz, pShst As m_3DMapJikken.vXyz, pShed As m_3DMapJikken.vXyz)


        ' Each endpoint is passed through m_Common.sKaPos against its own paired position with
        ' sign -1 before the line is drawn.
        m_Common.sKaPos(stPos, pShst, -1)
        m_Common.sKaPos(edPos, pShed, -1)

        pg.DrawLine(pp, stPos.x, stPos.y, edPos.x, edPos.y)

    End Sub
    Sub Com_SimpleLine2(pg As Graphics, pp As Pen, stPos As m_3DMapJikken.vXyz, edPos As m_3DMapJikken.vXyz, pShst As m_3DMapJikken.vXyz, pShed As m_3DMapJikken.vXyz)


        ' Same as Com_SimpleLine except that sKaPos gets sign +1.
        m_Common.sKaPos(stPos, pShst, 1)
        m_Common.sKaPos(edPos, pShed, 1)

        pg.DrawLine(pp, stPos.x, stPos.y, edPos.x, edPos.y)

    End Sub
    ''' <summary>
    ''' Draws the raw positions, with no offset applied.
    ''' </summary>
    Sub Com_Line(pg As Graphics, pp As Pen, stPos As m_3DMapJikken.vXyz, edPos As m_3DMapJikken.vXyz)

        pg.DrawLine(pp, stPos.x, stPos.y, edPos.x, edPos.y)
    End Sub


    ''' <summary>
    ''' Draws a bitmap centred on pPos minus pGen, rotated by pAng plus GC.DAng, scaled by pBy and
    ''' tinted per channel, with pToumei as the alpha factor.
    ''' </summary>
    Sub Common_GifDisp_Pos(pg As Graphics, gimg As Bitmap, pPos As m_3DMapJikken.vXyz, pAng As Single, pBy As Single, ByRef pGen As m_3DMapJikken.vXyz, Optional pWaku As Boolean = False, Optional pToumei As Single = 1.0, Optional pRed As Single = 1.0, Optional pGreen As Single = 1.0, Optional pBlue As Single = 1.0)
        ' If any step fails, the rest of the drawing is skipped and the handler at L0 only records
        ' the caller's name.
        On Error GoTo L0

        sx = pPos.x - pGen.x
        sy = pPos.y - pGen.y

        d = m_Math.reMod(pAng + m_Common.GC.DAng, 360) * Math.PI / 180
        w_by = gimg.Width * pBy
        h_by = gimg.Height * pBy

        CosD = Math.Cos(d)
        SinD = Math.Sin(d)

        p1.x = w_by * CosD
        p1.y = w_by * SinD
        p2.x = -h_by * SinD
        p2.y = h_by * CosD
        ' mmx and mmy are half the rotated diagonal; subtracting them puts the image centre on
        ' (sx,sy). A 40x20 image at angle 0 gets corners (sx-20,sy-10), (sx+20,sy-10) and
        ' (sx-20,sy+10).
        mmx = (p1.x + p2.x) / 2
        mmy = (p1.y + p2.y) / 2

        Dim MD As String = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)
        DisBugID = DisBugID

        Dim m As System.Drawing.Imaging.ColorMatrix
        Dim destPara() As System.Drawing.PointF
        Dim ia As System.Drawing.Imaging.ImageAttributes

        ' DrawImage takes the upper-left, upper-right and lower-left corners and derives the
        ' fourth.
        destPara = New PointF() {New PointF(sx - mmx, sy - mmy),
                                 New PointF(sx + p1.x - mmx, sy + p1.y - mmy),
                                 New PointF(sx + p2.x - mmx, sy + p2.y - mmy)}

        ' A new ColorMatrix starts as identity; setting the diagonal scales red, green, blue and
        ' alpha, so pToumei=0.5 halves the opacity.
        m = New System.Drawing.Imaging.ColorMatrix()
        m.Matrix00 = pRed
        m.Matrix11 = pGreen
        m.Matrix22 = pBlue
        m.Matrix33 = pToumei

        ia = New System.Drawing.Imaging.ImageAttributes()
        ia.SetColorMatrix(m)

        pg.DrawImage(gimg, destPara, New Rectangle(0, 0, gimg.Width, gimg.Height), GraphicsUnit.Pixel, ia)
        ia.Dispose()

        If pWaku Then
            ' The third frame point, centre plus half the diagonal, is the corner opposite the
            ' upper-left one.
            Line4 = {New Point(sx - mmx, sy - mmy),
                     New Point(sx + p1.x - mmx, sy + p1.y - mmy),
                     New Point(sx + mmx, sy + mmy),
                     New Point(sx + p2.x - mmx, sy + p2.y - mmy)}
            pg.DrawPolygon(p, Line4)
        End If
        Exit Sub
L0:
        MD = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)
        DisBugID = DisBugID
    End Sub

    ''' <summary>
    ''' Draws an unrotated bitmap centred on pPos at scale pBy, multiplying all three colour
    ''' channels by Iromi and alpha by pToumei.
    ''' </summary>
    Sub Com_SimplePos_Touka(pg As Graphics, pimg As Bitmap, pPos As m_3DMapJikken.vXyz, Optional pBy As Single = 1.0, Optional pWaku As Boolean = False, Optional pToumei As Single = 1.0, Optional Iromi As Single = 1.0)
        On Error GoTo L0
        Dim BB As String = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)
        DisBugID = DisBugID

        Dim m As System.Drawing.Imaging.ColorMatrix = New System.Drawing.Imaging.ColorMatrix()
        m.Matrix00 = Iromi
        m.Matrix11 = Iromi
        m.Matrix22 = Iromi
        m.Matrix33 = pToumei

        Dim destPara() As System.Drawing.PointF
        Dim ia As System.Drawing.Imaging.ImageAttributes = New System.Drawing.Imaging.ImageAttributes()
        ia.SetColorMatrix(m)

        ' The top-left corner is pPos minus half the scaled size; a 100x60 image at pBy=0.5 starts
        ' 25 left of and 15 above pPos.
        sx = pPos.x - pimg.Width * pBy * 0.5
        sy = pPos.y - pimg.Height * pBy * 0.5

        p1.x = sx + pimg.Width * pBy
        p1.y = sy
        p2.x = sx
        p2.y = sy + pimg.Height * pBy

        destPara = New PointF() {New PointF(sx, sy),
                             New PointF(p1.x, p1.y),
                                 New PointF(p2.x, p2.y)}

        pg.DrawImage(pimg, destPara, New Rectangle(0, 0, pimg.Width, pimg.Height), GraphicsUnit.Pixel, ia)
        ia.Dispose()

        If pWaku Then

            Dim pUe, pWH As vXyz
            pUe.x = sx
            pUe.y = sy
            pWH.x = pimg.Width * pBy
            pWH.y = pimg.Height * pBy
            ' The frame gets the same top-left corner and scaled size as the image.
            comSimpleWaku_Bef(pg, pUe, pWH)
        End If
        Exit Sub
L0:
        BB = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)
        DisBugID = DisBugID
    End Sub

    ''' <summary>
    ''' Builds the four corners clockwise on screen (y grows downward) from the top-left corner p1
    ''' and the size pWH.
    ''' </summary>
    Public Sub comSimpleWaku_Bef(pg As Graphics, p1 As m_3DMapJikken.vXyz, pWH As m_3DMapJikken.vXyz)
        Dim p2, p3, p4 As m_3DMapJikken.vXyz
        p2.x = p1.x + pWH.x
        p2.y = p1.y
        p3.x = p1.x + pWH.x
        p3.y = p1.y + pWH.y
        p4.x = p1.x
        p4.y = p1.y + pWH.y

        comDispWaku_Bef(pg, p1.x, p1.y, p2.x, p2.y, p3.x, p3.y, p4.x, p4.y)

    End Sub

    Public Sub comDispWaku_BefBef(pg As Graphics, p1 As m_3DMapJikken.vXyz, p2 As m_3DMapJikken.vXyz, p3 As m_3DMapJikken.vXyz, p4 As m_3DMapJikken.vXyz)
        comDispWaku_Bef(pg, p1.x, p1.y, p2.x, p2.y, p3.x, p3.y, p4.x, p4.y)
    End Sub
    Public Sub comDispWaku_Bef(pg As Graphics, p1x As Single, p1y As Single, p2x As Single, p2y As Single, p3x As Single, p3y As Single, p4x As Single, p4y As Single)

        ' Replaces the shared Line4 array; each coordinate is converted to an integer Point.
        Line4 = {New Point(p1x, p1y), New Point(p2x, p2y), New Point(p3x, p3y), New Point(p4x, p4y)}



        pg.DrawPolygon(p, Line4)
    End Sub
    ''' <summary>
    ''' Looks first in Face/ and then in SaveFace/, using paths relative to the current directory;
    ''' if neither file exists, the picture box is left unchanged.
    ''' </summary>
    Sub PicLoadFace(pFaceFile As String, rPicBox As PictureBox)
        Dim pp = "Face/" & pFaceFile
        If m_Data.FileUmuChk(pp) = True Then
            GoTo L0
        End If

        pp = "SaveFace/" & pFaceFile
        If m_Data.FileUmuChk(pp) = True Then
            GoTo L0
        End If

        Exit Sub
L0:
        Call PicLoad_Back(pp, rPicBox)

    End Sub

    Sub PicLoad_Back(pPicPath As String, rPicBox As PictureBox)
        ' Image.FromFile keeps the file open until the image is disposed, so a copy is shown.
        Dim oldImg As Image = rPicBox.BackgroundImage
        Using src As Image = Image.FromFile(pPicPath)
            rPicBox.BackgroundImage = New Bitmap(src)
        End Using
        ' The old image is disposed only after the new copy is assigned; if FromFile throws, the
        ' old background stays in place and is not disposed.
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub


    '写真再読み込み
    Sub PicSet_Back(pimg As Bitmap, rPicBox As PictureBox)
        ' Assigns the bitmap itself, without copying it or disposing the previous background.
        rPicBox.BackgroundImage = pimg
    End Sub

    '指定したイメージを座標(x=0,y=0)に描画
    'pixBy = 描画サイズの倍率
    Sub com_SimpleDisp_Bef(pimg As Bitmap, rPicBox As PictureBox, Optional pBy As Single = 1.0F)

        Dim GB As Bitmap

        GB = New Bitmap(rPicBox.Width, rPicBox.Height)
        g = Graphics.FromImage(GB)

        ' Com_SimpleDisp scales about the image's own centre, so the top-left lands at (0,0) only
        ' when pBy=1; at pBy=0.5 a 200-wide image starts at x=50.
        Com_SimpleDisp(g, pimg, pBy, 0.0F)

        rPicBox.BackgroundImage = GB
        ' The module-level g is overwritten here and disposed after drawing.
        g.Dispose()
    End Sub


    ''' <summary>
    ''' Centres the image on pPos with only pAng as rotation; it does not use GC.DAng, an offset or
    ''' a colour matrix.
    ''' </summary>
    Public Sub Com_SimpleDisp2(pg As Graphics, gimg As Bitmap, pPos As m_3DMapJikken.vXyz, Optional pBy As Single = 1.0F, Optional pAng As Single = 0.0F)

        Dim destPara() As PointF
        sx = pPos.x
        sy = pPos.y
        d = pAng * Math.PI / 180
        w_by = gimg.Width * pBy
        h_by = gimg.Height * pBy

        CosD = Math.Cos(d)
        SinD = Math.Sin(d)

        p1.x = w_by * CosD
        p1.y = w_by * SinD
        p2.x = -h_by * SinD
        p2.y = h_by * CosD
        mmx = (p1.x + p2.x) / 2
        mmy = (p1.y + p2.y) / 2

        Dim MN As String = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)

        destPara = New PointF() {New PointF(sx - mmx, sy - mmy),
                                 New PointF(sx + p1.x - mmx, sy + p1.y - mmy),
                                 New PointF(sx + p2.x - mmx, sy + p2.y - mmy)}

        pg.DrawImage(gimg, destPara)
    End Sub
    Sub Com_SimpleDisp(pg As Graphics, gimg As Bitmap, Optional pBy As Single = 1.0F, Optional pAng As Single = 0.0F)

        Dim destPara() As PointF
        ' The rotation centre is the middle of the unscaled image, not the middle of the target
        ' surface.
        sx = gimg.Width * 0.5
        sy = gimg.Height * 0.5

        d = pAng * Math.PI / 180
        w_by = gimg.Width * pBy
        h_by = gimg.Height * pBy

        CosD = Math.Cos(d)
        SinD = Math.Sin(d)

        p1.x = w_by * CosD
        p1.y = w_by * SinD
        p2.x = -h_by * SinD
        p2.y = h_by * CosD
        mmx = (p1.x + p2.x) / 2
        mmy = (p1.y + p2.y) / 2

        Dim MN As String = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)

        destPara = New PointF() {New PointF(sx - mmx, sy - mmy),
                                 New PointF(sx + p1.x - mmx, sy + p1.y - mmy),
                                 New PointF(sx + p2.x - mmx, sy + p2.y - mmy)}

        pg.DrawImage(gimg, destPara)
    End Sub


    Public Sub SimpleDisp(pg As Graphics, gimg As Bitmap, Optional pBy As Single = 1.0F)

        Dim destPara() As PointF
        ' With d=0, the trigonometry reduces to an unrotated image of size W*pBy by H*pBy at the
        ' origin.
        d = 0
        w_by = gimg.Width * pBy
        h_by = gimg.Height * pBy

        CosD = Math.Cos(d)
        SinD = Math.Sin(d)

        p1.x = w_by * CosD
        p1.y = w_by * SinD
        p2.x = -h_by * SinD
        p2.y = h_by * CosD

        Dim MN As String = m_zDebug.GetMethodName(m_zDebug.MethodLocation.CallerMethod)

        destPara = New PointF() {New PointF(0, 0),
                                 New PointF(p1.x, p1.y),
                                 New PointF(p2.x, p2.y)}

        pg.DrawImage(gimg, destPara)
    End Sub

    Sub GDraw_Custam(pg As Graphics, pVec As m_Common.VectorD, pimg As Image, Optional pBy As Single = 1.0F)

        ' Centres the scaled image on pVec.Now; the Rectangle coordinates are converted to
        ' integers.
        pg.DrawImage(pimg, New Rectangle(pVec.Now.x - pimg.Width * pBy * 0.5, pVec.Now.y - pimg.Height * pBy * 0.5, pimg.Width * pBy, pimg.Height * pBy))


    End Sub

    Sub GDraw_Custam_Pos(pg As Graphics, pPos As m_3DMapJikken.vXyz, pimg As Image,
                         Optional pBy As Single = 1.0F, Optional p_Waku As Boolean = False)

        pg.DrawImage(pimg, New Rectangle(pPos.x - pimg.Width * pBy * 0.5, pPos.y - pimg.Height * pBy * 0.5, pimg.Width * pBy, pimg.Height * pBy))
        If p_Waku = True Then
            Dim pUe, pWH As vXyz
            pUe.x = pPos.x - pimg.Width * pBy * 0.5
            pUe.y = pPos.y - pimg.Height * pBy * 0.5
            pWH.x = pimg.Width * pBy
            pWH.y = pimg.Height * pBy
            comSimpleWaku_Bef(pg, pUe, pWH)
        End If
    End Sub
    Sub GDraw_SimplePos_0(pg As Graphics, pimg As Image, pPos As m_3DMapJikken.vXyz, EPos As m_3DMapJikken.vXyz)
        ' EPos is the width and height of the drawn image, not its end point.
        pg.DrawImage(pimg, pPos.x, pPos.y, EPos.x, EPos.y)
    End Sub

    Sub GDraw_SimplePos(pg As Graphics, pPos As m_3DMapJikken.vXyz, pimg As Image, Optional pBy As Single = 1.0F, Optional p_Waku As Boolean = False)

        pg.DrawImage(pimg, New Rectangle(pPos.x, pPos.y, pimg.Width * pBy, pimg.Height * pBy))
        If p_Waku = True Then
            Dim pUe, pWH As vXyz
            pUe.x = pPos.x
            pUe.y = pPos.y
            pWH.x = pimg.Width * pBy
            pWH.y = pimg.Height * pBy
            comSimpleWaku_Bef(pg, pUe, pWH)
        End If
    End Sub


    Sub GDraw_SimplePos_W(pg As Graphics, pX As Single, pimg As Image)

        ' The width is pX stretched by 1.2 while the height stays natural, so pX=100 gives a
        ' 120-wide image.
        pg.DrawImage(pimg, New Rectangle(0, 0, pX * 1.2, pimg.Height))

    End Sub


    Sub GDraw_SimplePos_W2(pg As Graphics, pX As Single, pimg As Image, pPos As m_3DMapJikken.vXyz, Optional pby As Single = 1.0F, Optional pWaku As Boolean = False)


        ' Only the height follows pby; the width is always pX*1.2.
        pg.DrawImage(pimg, New Rectangle(pPos.x, pPos.y, pX * 1.2, pimg.Height * pby))
        If pWaku = True Then
            Dim pWH As vXyz
            pWH.x = pX * 1.2
            pWH.y = pimg.Height * pby
            comSimpleWaku_Bef(pg, pPos, pWH)
        End If
    End Sub
    Sub GDraw_SimplePos_W2_2(pg As Graphics, pX As Single, pimg As Image, pPos As m_3DMapJikken.vXyz, Optional pby As Single = 1.0F, Optional pWaku As Boolean = False)


        ' Unlike GDraw_SimplePos_W2, the width here is pX*pby.
        pg.DrawImage(pimg, New Rectangle(pPos.x, pPos.y, pX * pby, pimg.Height * pby))
        If pWaku = True Then
            Dim pWH As vXyz
            pWH.x = pX * pby
            pWH.y = pimg.Height * pby
            comSimpleWaku_Bef(pg, pPos, pWH)
        End If
    End Sub
    Sub GDraw_SimplePos_W3(pg As Graphics, pX As Single, pimg As Image, pY As Single)

        pg.DrawImage(pimg, New Rectangle(0, 0, pX, pY))

    End Sub
    Sub GDraw_SimplePos_W4(pg As Graphics, pX As Single, pimg As Image, pY As Single, pX2 As Single, pY2 As Single)

        ' pX and pY give the top-left corner, and pX2 and pY2 the size.
        pg.DrawImage(pimg, New Rectangle(pX, pY, pX2, pY2))

    End Sub

    ''' <summary>
    ''' Returns a new bitmap of the same size with red, green and blue scaled by their factors and
    ''' alpha unchanged; the caller owns and must dispose it.
    ''' </summary>
    Function CreateColorCorrectedImage(ByVal img As Image, ByVal rScale As Single, ByVal gScale As Single, ByVal bScale As Single) As Image

        Dim dstBitmap As New Bitmap(img.Width, img.Height)
        g = Graphics.FromImage(dstBitmap)

        'カラーマトリックス
        Dim clrMatrix As New System.Drawing.Imaging.ColorMatrix(New Single()() {
                New Single() {rScale, 0.0F, 0.0F, 0.0F, 0.0F},
                New Single() {0.0F, gScale, 0.0F, 0.0F, 0.0F},
                New Single() {0.0F, 0.0F, bScale, 0.0F, 0.0F},
                New Single() {0.0F, 0.0F, 0.0F, 1.0F, 0.0F},
                New Single() {0.0F, 0.0F, 0.0F, 0.0F, 1.0F}
            })
        Dim ie As New System.Drawing.Imaging.ImageAttributes()
        ie.SetColorMatrix(clrMatrix)

        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height),
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ie)
        ie.Dispose()
        ' This disposes the shared g, so code that draws through g must assign it again after this
        ' call.
        g.Dispose()

        Return dstBitmap

    End Function

    Public Function Set_ThumbnailImage(pImg As Image, rPicBox As Object) As Image


        ' rPicBox is late-bound and needs Width and Height members; dummy is passed as the abort
        ' callback.
        Return pImg.GetThumbnailImage(rPicBox.Width, rPicBox.Height, AddressOf dummy, IntPtr.Zero)


    End Function
    Public Function dummy() As Boolean
        ' Returning False means the thumbnail creation is never aborted.
        Return False
    End Function


End Module
