''' <summary>
''' Collects plane-geometry and arithmetic helpers over vXyz points and late-bound numbers, most
''' handing results back through ByRef arguments. Angles are in degrees: AngletoXY and
''' Get360_nKakkei turn an angle and a length into x,y, while the xy1_2 routines turn the difference
''' of two points back into an angle and a distance. Those difference routines write the shared
''' fields X0 and Y0, so each call overwrites the previous values. The angle, distance and rotation
''' routines use only x and y.
''' </summary>
Module m_Math

    '#########################
    'm_Math モジュール
    '########################

    Public Const C10 As Integer = 10
    Public Const C100 As Integer = 100
    Public Const C1k As Integer = 1000
    Public Const C10k As Integer = 10000
    Public Const C100k As Integer = 100000
    Public Const C50 As Integer = 50
    Public Const C_1 As Double = 0.1
    Public Const C_01 As Double = 0.01
    Public Const C_05 As Double = 0.05
    Public Const C_001 As Double = 0.001
    Public Const C_005 As Double = 0.005
    Public Const C_k1 As Double = 0.0001
    Public Const C_66_ As Double = 0.66666
    Public Const C1_5 As Double = 1.5
    Public Const C1_25 As Double = 1.25
    Public Const C1_1 As Double = 1.1
    Public Const c_066 As Double = 0.066
    Public Const C_02 As Double = 0.02
    Public Const C_33_ As Double = 0.33333
    Public Const C_15 As Double = 0.15
    Public Const C_175 As Double = 0.175
    Public Const C_2 As Double = 0.2
    Public Const C_25 As Double = 0.25
    Public Const C_3 = 0.3
    Public Const C_4 = 0.4
    Public Const C_45 = 0.45
    Public Const C_5 = 0.5
    Public Const C_6 = 0.6
    Public Const C_65 = 0.65
    Public Const C_7 = 0.7
    Public Const C_75 = 0.75
    Public Const C_8 = 0.8
    Public Const C_85 = 0.85
    Public Const C_9 = 0.9
    Public Const C_95 = 0.95
    Public Const C_99 = 0.99
    Public Const C_WaitTim = 0.01
    Public Const C_WaitTim001 = 0.001
    ''' <summary>
    ''' Truncation scales: Digit keeps 14 decimal places of cRad in ToRadian, and Digit2 keeps 11
    ''' decimal places of cosine and sine in AngletoXY.
    ''' </summary>
    Private Const Digit As Double = 100000000000000.0
    Private Const Digit2 As Double = 100000000000.0
    Public Const rRad = 1 / 180


    Public Const rAnPi = 180 / Math.PI

    Public Const cRad As Double = Math.PI / 180
    ''' <summary>
    ''' Scratch differences written by the xy1_2 routines before they compute an angle or a
    ''' distance, shared by every caller.
    ''' </summary>
    Private X0 As Single, Y0 As Single

    ''' <summary>
    ''' Inverse of rWorToDis, applying its steps in reverse order: the point and DisCe go through
    ''' fJoPos with 1/pBy, DisCe is combined with factor -1, then GC.DGen with factor 1. Any pFlg
    ''' other than -1 applies only the scaling step. A pBy of zero gives an infinite Single factor,
    ''' not an exception.
    ''' </summary>
    Public Sub rDisToWor(pDisP As vXyz, pBy As Single, DisCe As vXyz, ByRef rPos As vXyz, Optional pFlg As Integer = -1)
        Dim zPos As vXyz
        zPos = fJoPos(pDisP, 1 / pBy)
        If pFlg = -1 Then
            zPos = fKaPos(zPos, fJoPos(DisCe, 1 / pBy), -1)
            zPos = fKaPos(GC.DGen, zPos, 1)
        End If
        rPos = zPos
    End Sub

    ''' <summary>
    ''' Scales with pBy, combines the scaled GC.DGen with factor -1, then combines DisCe; rDisToWor
    ''' undoes exactly these steps, so the two must change together.
    ''' </summary>
    Public Sub rWorToDis(pWPos As vXyz, pBy As Single, DisCe As vXyz, ByRef rPos As vXyz, Optional pFlg As Integer = -1)
        Dim zPos As vXyz
        zPos = fJoPos(pWPos, pBy)
        If pFlg = -1 Then
            zPos = fKaPos(zPos, fJoPos(GC.DGen, pBy), -1)
            zPos = fKaPos(DisCe, zPos, 1)
        End If
        rPos = zPos
    End Sub

    ''' <summary>
    ''' 角度をPosへ
    ''' </summary>
    ''' <param name="P_Angle">角度</param>
    ''' <param name="pPos">Pos</param>
    ''' <param name="pby">掛け率</param>
    Public Sub AngletoPos(P_Angle As Single, ByRef pPos As vXyz, Optional pby As Single = 1)
        AngletoXY(P_Angle, pPos.x, pPos.y, pby)
    End Sub
    ''' <summary>
    ''' 角度をP(xx,yy)へ
    ''' </summary>
    ''' <param name="P_Angle">角度</param>
    Public Sub AngletoXY(P_Angle As Single, ByRef xx As Single, ByRef yy As Single, Optional pby As Single = 1)
        Dim sAngle As Double = ToRadian(P_Angle)


        ' Fix to 11 decimals clears trig residue: for 90 degrees and pby 2 the cosine, about
        ' 3e-13, becomes 0 and the sine 1, giving exactly (0, 2).
        xx = Fix(Math.Cos(sAngle) * Digit2) / Digit2 * pby
        yy = Fix(Math.Sin(sAngle) * Digit2) / Digit2 * pby


    End Sub

    ''' <summary>
    '''  角度取得、数値で例：180°、-90°、45°
    ''' </summary>
    ''' <param name="pPos1">p2のまわりの角度をP１の存在する角度で返す</param>
    ''' <param name="pPos2">スタート座標</param>
    ''' <param name="rAng">pPos2を中心とした時、pPos1に存在する角度を返す</param>
    Public Sub xy1_2toAngleNomi_Pos(pPos1 As vXyz, pPos2 As vXyz, ByRef rAng As Single)
        X0 = pPos1.x - pPos2.x
        Y0 = pPos1.y - pPos2.y
        xy1_2toAngleNomi(X0, Y0, rAng)
    End Sub

    ''' <summary>
    ''' Atan2 gives the direction of (pX0, pY0) in -180..180; adding 180 turns it round into 0..360.
    ''' With pPos1 at (10,0) and pPos2 at the origin the result is 180, the reverse case 360.
    ''' </summary>
    Public Sub xy1_2toAngleNomi(pX0 As Single, pY0 As Single, ByRef RetAng As Single)
        RetAng = Math.Atan2(pY0, pX0) * rAnPi + 180
    End Sub

    Public Sub xy1_2toKyoriNomi(pPos1 As vXyz, pPos2 As vXyz, ByRef rToBe As Object)
        X0 = pPos1.x - pPos2.x
        Y0 = pPos1.y - pPos2.y
        rToBe = Math.Sqrt((X0 ^ 2) + (Y0 ^ 2))
    End Sub

    Public Sub xy1_2toAngle_Pos(pPos1 As vXyz, pPos2 As vXyz, ByRef rAng As Single, ByRef rToBe As Object)
        X0 = pPos1.x - pPos2.x
        Y0 = pPos1.y - pPos2.y
        xy1_2toAngleNomi(X0, Y0, rAng)
        rToBe = Math.Sqrt((X0 ^ 2) + (Y0 ^ 2))
    End Sub

    ''' <summary>
    ''' pObj is late bound and must expose Left, Top, Width and Height at run time; its centre is
    ''' the second point, so rAng points from pPos1 toward that centre.
    ''' </summary>
    Public Sub xy1_2toAngle_PosObj(pPos1 As vXyz, pObj As Object, ByRef rAng As Single, ByRef rToBe As Single)
        Dim zPos As vXyz
        zPos.x = pObj.Left + pObj.Width * 0.5
        zPos.y = pObj.Top + pObj.Height * 0.5
        xy1_2toAngle_Pos(pPos1, zPos, rAng, rToBe)
    End Sub

    ''' <summary>
    ''' Rotates the offset of pPosA from pPosG; pPosG is not added back, so rPos stays relative to
    ''' it before PostoPos_By is applied with pBy.
    ''' </summary>
    Public Sub Kaiten_Pos2(pPosG As vXyz, pPosA As vXyz, pAng As Single, ByRef rPos As vXyz, Optional pBy As Single = 1)
        Dim zPos As vXyz
        zPos = m_Common.fKaPos(pPosA, pPosG, -1)
        Kaiten(zPos, pAng, rPos)
        PostoPos_By(rPos, rPos, pBy)
    End Sub

    Public Sub Get360_nKakkei(pCe As vXyz, pToB As Single, ByRef rPos As vXyz, pSAng As Integer, pi As Integer, Optional pPolN As Integer = 4)
        ' With pSAng 45 and pPolN 4, pi 1 gives 135 and pi 5 gives 495 Mod 360 = 135 again; the
        ' point is then placed pToB from pCe.
        Dim zAng As Single = (pSAng + (360 / pPolN * pi)) Mod 360
        AngletoPos(zAng, rPos, pToB)
        rPos.x += pCe.x
        rPos.y += pCe.y
    End Sub

    Public Sub Kaiten(pPos As vXyz, pAng As Single, ByRef rPos As vXyz)
        kaiten_XY(pPos.x, pPos.y, pAng, rPos.x, rPos.y)
    End Sub

    Public Sub kaiten_XY(pX As Single, pY As Single, pAng As Single, ByRef rX As Single, ByRef rY As Single)
        Dim rad As Double = pAng * Math.PI * rRad
        ' No truncation here, so rotating (1,0) by 90 leaves a tiny nonzero rX rather than the 0
        ' AngletoXY would give.
        rX = CSng((Math.Cos(rad) * pX) - (Math.Sin(rad) * pY))
        rY = CSng((Math.Sin(rad) * pX) + (Math.Cos(rad) * pY))
    End Sub

    Private Function ToRadian(ByVal Degrees As Double) As Double
        Return Int(cRad * Digit) / Digit * Degrees
    End Function


    Public Function CalcMP(pn, pmp)
        Dim retN, i
        ' retN starts as Nothing and is passed to sKa with pn once per pass; for pmp below 1 the
        ' loop is skipped and Nothing is returned.
        For i = 1 To pmp Step 1
            sKa(retN, pn)
        Next
        CalcMP = retN
    End Function


    ''' <summary>
    ''' Counts whole multiples of pDiv in pn one step at a time: 17 and 5 stop when 20 exceeds 17,
    ''' giving 3. pn below pDiv gives 0, and pDiv 0 returns pn unchanged.
    ''' </summary>
    Public Function CalcDiv(pn, pDiv)
        CalcDiv = pn
        If pDiv = 0 Then
        Else
            Dim i As Long = 0
            While pn >= pDiv * (i + 1)
                i += 1
            End While
            CalcDiv = i
        End If

    End Function

    Public Sub reDivMod(pCnt, pN, ByRef rDiv, ByRef rMod)
        ' The remainder takes the sign of pCnt: 7 and 3 give 2 and 1, -7 and 3 give -2 and -1.
        rDiv = pCnt \ pN
        rMod = pCnt Mod pN
    End Sub

    Public Function reMod(pNum As Object, Optional pModNum As Integer = 360) As Single
        ' Adding pModNum first wraps values from -pModNum upward into 0..pModNum: -30 gives 330
        ' and 370 gives 10, but -400 still gives -40.
        reMod = (pNum + pModNum) Mod pModNum
    End Function

    Public Sub sreMod(ByRef pNum As Object, Optional pModNum As Integer = 360)
        pNum = (pNum + pModNum) Mod pModNum
    End Sub

    ''' <summary>
    ''' Unlike reMod nothing is added before Mod, so sums keep their sign: 350 plus 20 gives 10, but
    ''' 10 minus 20 gives -10.
    ''' </summary>
    Public Sub sPlMod(ByRef pNum As Object, pPl As Single, pModNum As Object)
        pNum = (pNum + pPl) Mod pModNum
    End Sub

    Public Function fPlMod(pNum As Object, pPl As Single, pModNum As Object)
        fPlMod = (pNum + pPl) Mod pModNum
    End Function

    Public Function reCutN(pNum, pCutN, Optional pSh = 0)

        ' Integer division truncates toward zero: 47, 10 and 5 give 45, while -47 and 10 give -40.
        reCutN = ((pNum \ pCutN) * pCutN) + pSh
    End Function


    Function GetSprine(pi As Integer, p1 As Single, p2 As Single, P3 As Single, pRatio As Integer) As Single
        Dim rs As Single = pi / pRatio
        ' Quadratic Bezier at t = pi/pRatio with p2 as control: pi 0 gives p1, pi equal to pRatio
        ' gives P3, and p1 0, p2 10, P3 0 at t 0.5 gives 5.
        GetSprine = ((1 - rs) ^ 2 * p1) + (2 * rs * (1 - rs) * p2) + (rs ^ 2 * P3)
    End Function

    Public Function fAbs(pN)
        fAbs = Math.Abs(pN)
    End Function

    Public Function fFugou(pN) As Integer
        fFugou = Math.Sign(pN)
    End Function

End Module
