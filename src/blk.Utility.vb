''' <summary>
''' Shared helpers for a Windows Forms program: random numbers, sorting and searching arrays of
''' sArray, padding and number formatting, clamping and angle arithmetic, circle and rectangle
''' collision tests, and placing or sizing controls against one another through late-bound Left,
''' Top, Width and Height. All random values come from Rnd and RndD, which share the module field
''' rSeed and build a fresh Random from it on every call. RndSwap, RndQuickSort, rTrue and the rRnd
''' family all reach the generator through those two functions. The sorts order sArray elements by
''' Value, and bSearch expects that ascending order and returns the n of the match. Dxy holds only
''' default values until ReadDxy has been called.
''' </summary>
Module m_Utility


    '#########################################################################################

    '<よく使うプログラムを作る　その２＞
    Structure sArray
        ''' <summary>
        ''' Value is the sort and search key, compared late-bound by RetCmpAB and bSearch; n is what
        ''' bSearch returns on a match, so it must convert to Long there.
        ''' </summary>
        Dim n
        Dim Value
    End Structure
    Structure multisArray
        Dim n As String
        Dim Value
    End Structure

    Public Const MBLeft As Integer = 1048576
    Public Const MBRight As Integer = 2097152

    ''' <summary>
    ''' Winmm timer returning a millisecond count as an unsigned integer; Wait and reTiming read it.
    ''' </summary>
    Public Declare Function timeGetTime Lib "winmm.dll" () As UInteger
    ''' <summary>
    ''' One slot for each index from 0 to 360 inclusive, filled by ReadDxy; before that call every
    ''' entry holds its default value.
    ''' </summary>
    Public Dxy(360) As vXyz

    Sub ReadDxy()
        For i = 0 To 360
            ' Each slot is handed to AngletoPos together with its own index and 1.
            AngletoPos(i, Dxy(i), 1)
        Next
    End Sub


    Function fLeft(pStr As String, Optional pN As Integer = 1) As String
        Return Left(pStr, pN)
    End Function
    Function fRight(pStr As String, Optional pN As Integer = 1) As String
        Return Right(pStr, pN)
    End Function


#Region "AからＺまで順番に並べてから、順番に取り出す"
    ''' <summary>
    ''' Shuffles in place: each index from the lower to the upper bound is swapped with a slot
    ''' picked by rRndCI(Fst, FstL), which returns FstL to FstL + Fst inclusive, so a zero-based
    ''' array with upper bound 4 can draw any of 0 to 4. An empty array (upper bound -1) makes no
    ''' passes, and flg1 stops after the first swap.
    ''' </summary>
    Public Sub RndSwap(ByRef pArr() As Object, Optional flg1 As Boolean = False)
        Dim Fst As Integer = UBound(pArr, 1)
        Dim FstL As Integer = LBound(pArr, 1)

        Dim i As Integer
        For i = FstL To Fst
            SwapAB(pArr(i), pArr(rRndCI(Fst, FstL)))
            If flg1 Then Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' ByRef on both parameters lets callers swap array elements in place, as RndSwap does.
    ''' </summary>
    Sub SwapAB(ByRef p1 As Object, ByRef p2 As Object)
        Dim Tmp As Object
        Tmp = p1
        p1 = p2
        p2 = Tmp
    End Sub


    '########################################################################################

    'byrefだと桁数があってないとエラーになる場合がある。
    Sub SwapSor(ByRef A As sArray, ByRef b As sArray)
        Dim Tmp As sArray
        ' Whole structures are exchanged, so each n stays paired with its Value.
        Tmp = A : A = b : b = Tmp
    End Sub
    ''' <summary>
    ''' Chooses the sort direction: pFlg True tests p1 &lt; p2 and False tests p1 &gt; p2, so equal
    ''' values give False either way; the comparison is late-bound on Object.
    ''' </summary>
    Function RetCmpAB(ByVal p1 As Object, ByVal p2 As Object, pFlg As Boolean) As Boolean
        RetCmpAB = False
        If pFlg Then
            If p1 < p2 Then RetCmpAB = True
        Else
            If p1 > p2 Then RetCmpAB = True
        End If
    End Function
    ''' <summary>
    ''' Randomized quicksort of pAr(pl..pR) by Value, ascending when pFlg is True and descending
    ''' when it is False; pass 0 and UBound to sort the whole array.
    ''' </summary>
    Sub RndQuickSort(ByRef pAr() As sArray, pl As Integer, pR As Integer, Optional pFlg As Boolean = True)
        'ランダムクイックソート
        If RetCmpAB(pl, pR, True) Then

            ' Random pivot index from pl to pR inclusive, moved to pl so the partition loop reads
            ' it from a fixed slot.
            Dim wk As Integer = Rnd(pl, pR)
            Dim p As Integer
            Dim v(1)
            SwapSor(pAr(pl), pAr(wk))
            ' p marks the last slot holding an element that passed the comparison with the pivot;
            ' elements equal to the pivot fail it and stay on the right.
            p = pl
            For i As Integer = pl + 1 To pR
                v(0) = pAr(i).Value : v(1) = pAr(pl).Value
                If RetCmpAB(v(0), v(1), pFlg) Then
                    p = p + 1
                    SwapSor(pAr(p), pAr(i))
                End If
            Next
            ' Puts the pivot between the two groups: for Values 3, 1, 2 with pivot 3 both others
            ' pass, p ends at 2, and this swap gives 2, 1, 3 before recursing on 0..1 and 3..2.
            SwapSor(pAr(pl), pAr(p))
            ' A range with pl >= pR fails the outer test, which ends the recursion.
            RndQuickSort(pAr, pl, p - 1, pFlg)
            RndQuickSort(pAr, p + 1, pR, pFlg)
        End If
    End Sub

    ''' <summary>
    ''' Compares every pair (i, j) in both orders and swaps when pAr(i).Value &lt; pAr(j).Value
    ''' (pFlg True), which leaves the array ascending; pFlg False gives descending. It always makes
    ''' n squared comparisons, even on sorted input. For 2, 1 the step i = 1, j = 0 tests 1 &lt; 2
    ''' and swaps to 1, 2.
    ''' </summary>
    Sub BSort(ByRef pAr() As sArray, Optional pFlg As Boolean = True)
        For i = 0 To UBound(pAr)
            For j = 0 To UBound(pAr)
                If RetCmpAB(pAr(i).Value, pAr(j).Value, pFlg) Then
                    SwapSor(pAr(i), pAr(j))
                End If
            Next
        Next

    End Sub
#End Region


    ''' <summary>
    ''' Blocks for waitTime seconds while pumping the message queue; Wait(0.5) spins until the
    ''' timeGetTime clock has advanced 500 ms.
    ''' </summary>
    Sub Wait(waitTime As Double)
        Dim stTime As Long
        waitTime = waitTime * 1000
        stTime = timeGetTime()

        While timeGetTime() - stTime < waitTime
            ' Without DoEvents the busy loop would keep the form from repainting or handling input
            ' for the whole wait.
            Application.DoEvents()

        End While
    End Sub


    ''' <summary>
    ''' Parks pObj off the left edge: Left becomes minus pInt widths, so width 100 gives Left -100
    ''' and the right edge sits at 0.
    ''' </summary>
    Public Sub MoveSoto(pObj As Object, Optional pInt As Integer = 1)
        pObj.Left = -pObj.Width * pInt
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same as MoveSoto on the vertical axis, using Height and Top.
    ''' </summary>
    Public Sub MoveSotoH(pObj As Object, Optional pInt As Integer = 1)
        pObj.Top = -pObj.Height * pInt
        Exit Sub
    End Sub


    ''' <summary>
    ''' Centers horizontally on the form's outer Width, borders included: a form 800 wide and an
    ''' object 200 wide give Left 300.
    ''' </summary>
    Public Sub SetWCenter(ByVal pObj As Object, pFrm As Form)
        pObj.left = (pFrm.Width * 0.5) - (pObj.width * 0.5)
        Exit Sub
    End Sub

    ''' <summary>
    ''' One factor for both width and height.
    ''' </summary>
    Public Sub ObjSizeByN(pA As Object, pB As Object, Optional pByN As Single = 1)
        objSizeBtoA(pA, pB, pByN, pByN)
    End Sub

    ''' <summary>
    ''' Scales pA from pB's size; a factor of -1 leaves that dimension untouched. pB 200 wide with
    ''' pByW 0.5 makes pA 100 wide.
    ''' </summary>
    Public Sub objSizeBtoA(pA As Object, pB As Object, Optional pByW As Single = 1, Optional pByH As Single = 1)
        'pA = pB * M
        If pByW <> -1 Then pA.Width = pB.Width * pByW
        If pByH <> -1 Then pA.Height = pB.Height * pByH
        Exit Sub
    End Sub
    ''' <summary>
    ''' -1 marks either dimension as left as it is.
    ''' </summary>
    Public Sub ObjSizeXY(ByVal pObj As Object, Optional ByVal pW As Object = -1, Optional ByVal ph As Object = -1)
        If pW <> -1 Then
            pObj.Width = pW
        End If
        If ph <> -1 Then
            pObj.Height = ph
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Only positive x and y are applied; zero or negative components leave that dimension
    ''' unchanged.
    ''' </summary>
    Sub ObjSize_fromPos(ByVal pObj As Object, pPos As vXyz)
        If pPos.x > 0 Then
            pObj.Width = pPos.x
        End If
        If pPos.y > 0 Then
            pObj.height = pPos.y
        End If
    End Sub

    ''' <summary>
    ''' Flags for HaichiYosumi: value \ 4 picks the horizontal rule (0 left edges aligned, 1 right
    ''' edges aligned, 2 just outside on the right, 3 just outside on the left) and value Mod 4 the
    ''' vertical one (0 tops aligned, 1 bottoms aligned, 2 just above, 3 just below); 16 and 17
    ''' select centering.
    ''' </summary>
    Public Const C_Y_TInL As Integer = 0
    Public Const C_Y_BInL As Integer = 1
    Public Const C_Y_TOuL As Integer = 2
    Public Const C_Y_BOuL As Integer = 3
    Public Const C_Y_TInR As Integer = 4
    Public Const C_Y_BInR As Integer = 5
    Public Const C_Y_TOuR As Integer = 6
    Public Const C_Y_BOuR As Integer = 7
    Public Const C_Y_OuRT As Integer = 8
    Public Const C_Y_OuRB As Integer = 9
    Public Const C_Y_OuRTka As Integer = 10
    Public Const C_Y_OuRBka As Integer = 11
    Public Const C_Y_OuLT As Integer = 12
    Public Const C_Y_OuLB As Integer = 13
    Public Const C_Y_OuLTka As Integer = 14
    Public Const C_Y_OuLBka As Integer = 15
    Public Const C_Y_Ce As Integer = 16
    Public Const C_Y_CeOuB As Integer = 17

    ''' <summary>
    ''' Flags for HaichiCe and HaichiCe_frPos: after centering, 0 to 3 align one inner edge (right,
    ''' bottom, left, top) and 4 to 7 place pA just outside on that same side.
    ''' </summary>
    Public Const C_CeRIn As Integer = 0
    Public Const C_CeROut As Integer = 4
    Public Const C_CeBIn As Integer = 1
    Public Const C_CeBOut As Integer = 5
    Public Const C_CeLIn As Integer = 2
    Public Const C_CeLOut As Integer = 6
    Public Const C_CeTIn As Integer = 3
    Public Const C_CeTOut As Integer = 7

    ''' <summary>
    ''' Places pA against pB and writes Left and Top once at the end. With the default C_Y_BInR (5),
    ''' 5 \ 4 = 1 and 5 Mod 4 = 1, so pB at (100, 50), 200 by 100, and pA 40 by 20 put pA at (260,
    ''' 130), in pB's bottom-right corner.
    ''' </summary>
    Sub HaichiYosumi(pA As Object, pB As Object, Optional pFlg As Integer = C_Y_BInR, Optional pShX As Single = 0, Optional pShY As Single = 0)
        Dim r As vXyz

        Dim WH(1) As vXyz
        Select Case pFlg \ 4
            Case 0
                '左
                r.x = pB.Left + pShX
            Case 1
                r.x = pB.Left + pB.Width - pA.Width() + pShX
            Case 2
                '右
                r.x = pB.Left + pB.Width + pShX
            Case 3
                r.x = pB.Left - pA.Width() + pShX
        End Select

        Select Case pFlg Mod 4
            Case 0
                '上
                r.y = pB.Top + pShY
            Case 1
                '下
                r.y = pB.Top + pB.Height - pA.Height() + pShY
            Case 2
                r.y = pB.Top - pA.Height() + pShY
            Case 3
                r.y = pB.Top + pB.Height + pShY
        End Select

        'センターであるならば
        Select Case pFlg
            ' 16 \ 4 = 4 matches no horizontal case above, so for 16 to 18 x is set only here, and
            ' y is recomputed as centered.
            Case C_Y_Ce To C_Y_Ce + 2
                WH(0).x = pA.Width()
                WH(1).x = pB.Width()
                WH(0).y = pA.Height()
                WH(1).y = pB.Height()
                r.x = pB.Left + ((WH(1).x - WH(0).x) * 0.5) + pShX
                r.y = pB.Top + ((WH(1).y - WH(0).y) * 0.5) + pShY
                If pFlg = C_Y_CeOuB Then
                    'もしセンター時，外を下につける
                    r.y = pB.Top + pB.Height - pA.Height() + pShY
                End If
        End Select
        pA.Left = r.x
        pA.Top = r.y
    End Sub

    ''' <summary>
    ''' Starts with pA centered on pB, then flags 0 to 7 replace one axis with an edge rule and add
    ''' the shift only on that axis; any other flag keeps full centering and adds both shifts. pB at
    ''' (100, 50), 200 by 100, pA 40 by 20 and the default 1 give x 180 and y 130.
    ''' </summary>
    Sub HaichiCe(ByVal pA As Object, ByVal pB As Object, Optional pFlg As Integer = C_CeBIn, Optional pShX As Single = 0, Optional pShY As Single = 0)
        Dim r As vXyz

        Dim WH(1) As vXyz
        'センター
        WH(0).x = pA.Width()
        WH(1).x = pB.Width()
        WH(0).y = pA.Height()
        WH(1).y = pB.Height()
        r.x = pB.Left + ((WH(1).x - WH(0).x) * 0.5)
        r.y = pB.Top + ((WH(1).y - WH(0).y) * 0.5)

        Select Case pFlg
            Case 0
                'もしセンター時，外を右につける
                r.x = pB.Left + pB.Width - pA.Width() + pShX
            Case 1
                'もしセンター時，外を下につける
                r.y = pB.Top + pB.Height - pA.Height() + pShY
            Case 2
                '左
                r.x = pB.Left + pShX
            Case 3
                '上
                r.y = pB.Top + pShY
            Case 4
                '右
                r.x = pB.Left + pB.Width + pShX
            Case 5
                '下
                r.y = pB.Top + pB.Height + pShY
            Case 6
                '外左
                r.x = pB.Left - pA.Width() + pShX
            Case 7
                '外上
                r.y = pB.Top - pA.Height() + pShY
            Case Else
                r.x += pShX
                r.y += pShY
        End Select

        pA.Left = r.x
        pA.Top = r.y
    End Sub
    ''' <summary>
    ''' Same scheme as HaichiCe but against the rectangle in pPos (LT and WH), defaulting to -1,
    ''' fully centered. Unlike HaichiCe, flags 2, 3, 6 and 7 subtract the shift, and flag 5 also
    ''' adds pShX to the centered x.
    ''' </summary>
    Sub HaichiCe_frPos(ByVal pA As Object, pPos As PosEn, Optional pFlg As Integer = -1, Optional pShX As Single = 0, Optional pShY As Single = 0)
        Dim r As vXyz

        Dim WH(1) As vXyz
        'センター
        WH(0).x = pA.Width()
        WH(1).x = pPos.WH.x

        WH(0).y = pA.Height()
        WH(1).y = pPos.WH.y

        r.x = pPos.LT.x + ((WH(1).x - WH(0).x) * 0.5)
        r.y = pPos.LT.y + ((WH(1).y - WH(0).y) * 0.5)

        Select Case pFlg
            Case 0
                'もしセンター時，外を右につける
                r.x = pPos.LT.x + pPos.WH.x - pA.Width() + pShX
            Case 1
                'もしセンター時，外を下につける
                r.y = pPos.LT.y + pPos.WH.y - pA.Height() + pShY
            Case 2
                '左
                r.x = pPos.LT.x - pShX
            Case 3
                '上
                r.y = pPos.LT.y - pShY
            Case 4
                '右
                r.x = pPos.LT.x + pPos.WH.x + pShX
            Case 5
                '下
                r.y = pPos.LT.y + pPos.WH.y + pShY
                r.x = r.x + pShX
            Case 6
                '外左
                r.x = pPos.LT.x - pA.Width() - pShX
            Case 7
                '外上
                r.y = pPos.LT.y - pA.Height() - pShY
            Case Else
                r.x += pShX
                r.y += pShY
        End Select

        pA.Left = r.x
        pA.Top = r.y
    End Sub

#Region "数字を０で埋める"

    ''' <summary>
    ''' Zero-pads to pLen: RetStr0(7) builds "00" &amp; "7" = "007" and keeps the right two
    ''' characters, "07"; longer input loses its leading characters, so RetStr0(123) gives "23".
    ''' </summary>
    Function RetStr0(pStr As Object, Optional pLen As Integer = 2) As String
        Return RetStr(pStr, pLen, "0")
    End Function
    Function RetStr(pStr As Object, Optional pLen As Integer = 1, Optional pSetStr As String = " ") As String
        Dim r As String = ""
        For i = 1 To pLen
            r = r & pSetStr
        Next
        Return Right(r & pStr, pLen)
    End Function
    ''' <summary>
    ''' Left-aligned counterpart: the fill goes after pStr and the leftmost pLen characters are
    ''' kept, so RetStrL("ab", 4) gives "ab" followed by two spaces.
    ''' </summary>
    Function RetStrL(pStr As Object, Optional pLen As Integer = 1, Optional pSetStr As String = " ") As String
        Dim r As String = ""
        For i = 1 To pLen
            r = r & pSetStr
        Next
        Return Left(pStr & r, pLen)
    End Function

#End Region

    ''' <summary>
    ''' Groups thousands and appends the unit text pTani, with the separator taken from the current
    ''' culture: 1234567 becomes 1,234,567. ZeroCut 1 switches to "0,000", which pads to four
    ''' digits, so 12 becomes 0,012.
    ''' </summary>
    Function ReConma(pStr As Object, Optional pTani As String = "", Optional ZeroCut As Integer = 0) As String
        Dim fmt As String = "#,##0"
        If ZeroCut = 1 Then fmt = "0,000"
        Return Format(pStr, fmt) & pTani
    End Function

    ''' <summary>
    ''' Full-width and half-width conversion through StrConv; SCU and SCL below only change case.
    ''' </summary>
    Function SCW(pStr) As String
        Return StrConv(pStr, VbStrConv.Wide)
    End Function
    Function SCN(pStr) As String
        Return StrConv(pStr, VbStrConv.Narrow)
    End Function
    Function SCU(pStr) As String
        Return UCase(pStr)
    End Function
    Function SCL(pStr) As String
        Return LCase(pStr)
    End Function

    ''' <summary>
    ''' Returns pCnt CR LF pairs; any pCnt below 2, 0 included, still gives one.
    ''' </summary>
    Function NL(Optional pCnt As Integer = 1) As String
        Dim r As String = vbCrLf
        If pCnt = 1 Then Return r
        For i As Integer = 2 To pCnt
            r = r & vbCrLf
        Next
        Return r
    End Function

    ''' <summary>
    ''' Difference of two independent draws from 0 to pn, so results run from -pn to pn and cluster
    ''' around 0.
    ''' </summary>
    Function plumiRndCI(pn As Integer) As Integer
        Return rRndCI(pn) - rRndCI(pn)
    End Function
    ''' <summary>
    ''' The same with doubles from rRnd, so the result lies strictly between -pn and pn.
    ''' </summary>
    Function plumiRnd(pn As Single) As Single
        Return rRnd(pn) - rRnd(pn)
    End Function
    ''' <summary>
    ''' The Double from rRnd is converted to Integer by rounding to nearest with ties to even, so
    ''' pluRnd(3) yields 0 to 3, with 0 and 3 half as likely as 1 and 2.
    ''' </summary>
    Function pluRnd(pn As Integer) As Integer
        Return rRnd(pn)
    End Function


    Sub Dbp(pValue)
        Debug.Print(pValue)
    End Sub


    ''' <summary>
    ''' Uniform value from pA up to but excluding pB, then cut rather than rounded to pKeta decimals
    ''' by fRound: 0.4567 with the defaults becomes 0.45.
    ''' </summary>
    Function rRnd_AB(Optional pA As Single = 0, Optional pB As Single = 1, Optional pKeta As Integer = 2) As Single
        Dim r As Single = rRnd(pB - pA, pA)
        Return fRound(r, pKeta)
    End Function

    'この範囲内の値をかえす
    Function rRndCI(Optional pn As Integer = 1, Optional pSt As Integer = 0) As Integer
        ' Both ends are inclusive because Rnd adds 1 to its upper bound: rRndCI(6, 1) returns 1 to
        ' 7, and the defaults return 0 or 1.
        Return Rnd(pSt, pSt + pn)
    End Function
    'パーセント at 2場所のfloatの値を確率的にかえす
    Public Function rTrue(Optional pn As String = "0.5") As Boolean
        ' pn is a probability written as a decimal string. Values of 1 or more return True at
        ' once; otherwise the digits after the point count out of a power of ten: "0.25" gives 25
        ' against Rnd(0, 99), True for 25 of the 100 outcomes.
        rTrue = False
        If Val(pn) >= 1 Then Return True
        ' Keeps at most 9 decimals, so CInt of the digit string stays within Integer range.
        pn = fRound(pn, 9)
        ' Without a point InStr returns 0 and the whole string is taken: "0" gives wk 10 and never
        ' returns True.
        Dim pn2 = Mid(pn, InStr(pn, ".") + 1)
        Dim wk As Long = 10 ^ pn2.Length

        If Rnd(0, wk - 1) < CInt(pn2) Then Return True
        Return False

    End Function
    ''' <summary>
    ''' Uniform Double from pSt up to but excluding pSt + pn.
    ''' </summary>
    Public Function rRnd(Optional ByVal pn = 1, Optional ByVal pSt = 0) As Double
        Return RndD() * pn + pSt
    End Function
    ''' <summary>
    ''' Seed state shared by Rnd and RndD; each call adds the current tick count and keeps the
    ''' remainder of division by 10000, so every seed depends on the previous one and on the time of
    ''' the call.
    ''' </summary>
    Dim rSeed As Integer

    ''' <summary>
    ''' Each call seeds a new Random from rSeed and takes its first value; passing ped + 1 makes ped
    ''' itself reachable, so Rnd(1, 6) returns 1 to 6.
    ''' </summary>
    Function Rnd(pst As Integer, ped As Integer) As Integer
        rSeed = (rSeed + Environment.TickCount) Mod 10000
        Dim r As New Random(rSeed)
        Rnd = r.Next(pst, ped + 1)
        Exit Function
    End Function

    Function RndD() As Double       '0.0以上1.0未満
        ' Same seeding as Rnd, returning the first NextDouble of the new generator.
        rSeed = (rSeed + Environment.TickCount) Mod 10000
        Dim rnd As New Random(rSeed)
        RndD = rnd.NextDouble

    End Function

    ''' <summary>
    ''' Add and multiply helpers: sKa and sJo change the caller's variable, stKa appends to a string
    ''' in place, and fKa and fJo return the result; all default to 1, so sKa(i) adds 1 to i.
    ''' </summary>
    Sub sKa(ByRef pVal, Optional ByVal pn = 1)
        pVal = pVal + pn
    End Sub
    Sub stKa(ByRef pstr As String, Optional p2 As String = "")
        pstr = pstr + p2
    End Sub
    Sub sJo(ByRef pVal, Optional ByVal pn = 1)
        pVal = pVal * pn
    End Sub
    Function fKa(pVal, Optional ByVal pn = 1)
        Return pVal + pn
    End Function
    Function fJo(pVal, Optional ByVal pn = 1)
        Return pVal * pn
    End Function

    ''' <summary>
    ''' Cuts toward zero instead of rounding: fRound(2.789, 2) scales to 278.9, truncates to 278 and
    ''' returns 2.78, and -2.789 gives -2.78.
    ''' </summary>
    Function fRound(pNum As Double, Optional pN As Integer = 0) As Double
        'Math.Truncate():少数を切り捨てる
        Dim s As Double = 10 ^ pN
        Dim w As Double = Math.Truncate(pNum * s)
        Return w / s


    End Function
    Sub sRoundPos(ByRef pPos As vXyz, Optional pN As Integer = 0)
        ' x and y are cut toward zero to whole numbers; other members of pPos are left as they
        ' are.
        pPos.x = fRound(pPos.x)
        pPos.y = fRound(pPos.y)
    End Sub

    ''' <summary>
    ''' Returns the larger value for "big", which is also the default and the fallback for unknown
    ''' text, or the smaller for "small", ignoring case; on a tie pA comes back. Get_AorB(3, 5)
    ''' gives 5, and with "small" 3.
    ''' </summary>
    Function Get_AorB(pA As Object, pB As Object, Optional pBigOrSmall As String = "big") As Object
        Dim r = pA
        Dim w As String
        Select Case SCL(pBigOrSmall)
            Case "big"
                w = "<"
            Case "small"
                w = ">"
            Case Else
                w = "<"
        End Select
        If Get_CmpAB(pA, pB, w) Then r = pB
        Return r
    End Function

    ''' <summary>
    ''' Only "&gt;" and "&lt;" are recognised; any other operator string returns False.
    ''' </summary>
    Function Get_CmpAB(ByVal p1 As Object, ByVal p2 As Object, pStr As String) As Boolean
        Get_CmpAB = False
        If pStr = ">" Then
            If p1 > p2 Then Get_CmpAB = True
        End If
        If pStr = "<" Then
            If p1 < p2 Then Get_CmpAB = True
        End If
    End Function
    ''' <summary>
    ''' Positions come from Now; the radius is r here and Gr in chkCircleGrColli.
    ''' </summary>
    Function ChkCircleColli(ad As VectorD, bd As VectorD) As Boolean
        Return CircleColli(ad.Now.x, ad.Now.y, ad.r, bd.Now.x, bd.Now.y, bd.r)
    End Function
    Function chkCircleGrColli(ad As VectorD, bd As VectorD) As Boolean
        Return CircleColli(ad.Now.x, ad.Now.y, ad.Gr, bd.Now.x, bd.Now.y, bd.Gr)
    End Function
    Function CircleColli_NewPos(pPos1 As vXyz, pPos2 As vXyz) As Boolean
        Return CircleColli(pPos1.x, pPos1.y, pPos1.r, pPos2.x, pPos2.y, pPos2.r)
    End Function
    Function CircleColli_Pos(pPos1 As vXyz, pr1 As Single, pPos2 As vXyz, pr2 As Single) As Boolean
        Return CircleColli(pPos1.x, pPos1.y, pr1, pPos2.x, pPos2.y, pr2)
    End Function
    ''' <summary>
    ''' Compares the squared distance with the squared radius sum, so no square root is needed. The
    ''' test is strict, so circles that only touch do not collide: centers (0, 0) and (4, 0) with
    ''' radii 3 and 1 give 16 &lt; 16, False.
    ''' </summary>
    Function CircleColli(pX1 As Single, pY1 As Single, pR1 As Single, pX2 As Single, pY2 As Single, pR2 As Single) As Boolean
        '①大円の座標を（x1, y1)、半径をr1とする
        '②小円の座標を（x2, y2)、半径をr2とする
        CircleColli = False
        If (pX2 - pX1) ^ 2 + (pY2 - pY1) ^ 2 < (pR2 + pR1) ^ 2 Then
            CircleColli = True
        End If

    End Function
    ''' <summary>
    ''' Axis-aligned rectangle overlap on late-bound left, top, width and height. The comparisons
    ''' are inclusive, so shared edges count as a hit: A at left 0, width 10 and B at left 10 pass
    ''' the horizontal test, unlike the strict circle test.
    ''' </summary>
    Function ObjColli(ByVal pObj As Object, ByVal p2Obj As Object) As Boolean
        ObjColli = False
        If (pObj.left + pObj.width) >= p2Obj.left And pObj.left <= (p2Obj.left + p2Obj.width) Then
            If (pObj.top + pObj.height) >= p2Obj.top And pObj.top <= (p2Obj.top + p2Obj.height) Then
                ObjColli = True
            End If
        End If
    End Function

    '############################################################################################
    '<よく使うプログラムを作る　その５　複数オブジェクトを実行時に作る　GUI操作>
    Sub Bu_Add(pi As Integer, pObj As Object, UForm As Control, pName As String, pD As Object, Optional pi2 As Integer = 0)
        Dim i As Integer
        ' pObj must already be a dimensioned array; its length decides how many Buttons are made,
        ' each named pName plus its index and copying size, colors, text and font from the
        ' template pD.
        For i = 0 To pObj.Length - 1
            pObj(i) = New Button
            With pObj(i)
                .Name = pName & i
                .Size = pD.Size
                .BackColor = pD.backcolor

                .Visible = True
                .forecolor = pD.forecolor
                .text = pD.text
                .font = pD.font
                ' Left is set to the index, so the new controls start one pixel apart until the
                ' caller positions them.
                .Left = i
            End With
        Next
        ' All controls join UForm in a single AddRange call after the loop.
        UForm.Controls.AddRange(pObj)

    End Sub
    Public Sub img_Add(pi As Integer, ByRef pObj As Object, UForm As Control, pName As String, pDObj As Object, Optional pi2 As Integer = 0)
        Dim i As Integer
        ' Same pattern with PictureBox, copying size, back color and border style.
        For i = 0 To pObj.Length - 1
            pObj(i) = New PictureBox
            With pObj(i)
                .Name = pName & i
                .Size = pDObj.Size
                .BackColor = pDObj.backcolor
                .Visible = True
                .BorderStyle = pDObj.BorderStyle
                .Left = i
            End With
        Next
        UForm.Controls.AddRange(pObj)
    End Sub
    Sub Label_Add(pi As Integer, pObj As Object, UForm As Control, pName As String, pDObj As Object, Optional pi2 As Integer = 0)
        Dim i As Integer
        ' Same pattern with Label, copying size, back color, border style, text alignment and
        ' font.
        For i = 0 To pObj.Length - 1
            pObj(i) = New Label
            With pObj(i)
                .Name = pName & i
                .Size = pDObj.Size
                .BackColor = pDObj.backcolor
                .Visible = True
                .BorderStyle = pDObj.BorderStyle
                .Left = i

                .textalign = pDObj.textalign
                .font = pDObj.font
                .backcolor = pDObj.backcolor
            End With
        Next
        UForm.Controls.AddRange(pObj)

    End Sub

    ''' <summary>
    ''' pNum arrives by value, so rMinMax clamps the local copy and the caller's variable is
    ''' unchanged: getMinMax(15, 0, 10) returns 10.
    ''' </summary>
    Function getMinMax(pNum, pMin, pMax)
        rMinMax(pNum, pMin, pMax)
        Return pNum
    End Function

    ''' <summary>
    ''' Clamps pNum in place to pMin..pMax, testing pMin first.
    ''' </summary>
    Sub rMinMax(ByRef pNum, pMin, pMax)
        If pNum < pMin Then
            pNum = pMin
        ElseIf pNum > pMax Then
            pNum = pMax
        End If
    End Sub
    ''' <summary>
    ''' pFlg 0 tests pMin &lt;= pNum &lt;= pMax and any other value the open interval: 10 with 0..10
    ''' is True for 0 and False for 1. Falling through returns the default False.
    ''' </summary>
    Function rMinInMax(pNum As Object, pMin As Object, pMax As Object, Optional pFlg As Integer = 0) As Boolean
        If pFlg = 0 Then
            If pMin <= pNum And pNum <= pMax Then Return True
        Else
            If pMin < pNum And pNum < pMax Then Return True
        End If
    End Function

    ''' <summary>
    ''' Clamps like rMinMax and reports the side that was hit: -1 below, 1 above, 0 within range.
    ''' </summary>
    Function f_rMinMax(ByRef pNum, pMin, pMax) As Integer
        f_rMinMax = 0
        If pNum < pMin Then
            pNum = pMin
            Return -1
        ElseIf pNum > pMax Then
            pNum = pMax
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Gives the same report as f_rMinMax without changing pNum.
    ''' </summary>
    Function f_MinMax(ByRef pNum, pMin, pMax) As Integer
        f_MinMax = 0
        If pNum < pMin Then
            Return -1
        ElseIf pNum > pMax Then
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Unpacks the vXyz point and shift into SetObj_PosGaCe; SetObjPos does the same for SetObj.
    ''' </summary>
    Sub setObjPos_PosGaCe(pObj As Object, pPos As vXyz, shPos As vXyz)
        SetObj_PosGaCe(pObj, pPos.x, pPos.y, shPos.x, shPos.y)
        Exit Sub
    End Sub
    ''' <summary>
    ''' pX and pY become the object's center: Left = pX - width / 2, so an object 40 wide at pX 100
    ''' gets Left 80 before the shift is added.
    ''' </summary>
    Sub SetObj_PosGaCe(pObj As Object, pX As Single, pY As Single, Optional shX As Single = 0, Optional shY As Single = 0)
        '左上の座標を決めてこの関数に入力する
        pObj.Left = pX - (pObj.width * 0.5) + shX
        pObj.Top = pY - (pObj.height * 0.5) + shY
        Exit Sub
    End Sub


    Sub SetObjPos(pObj As Object, pPos As vXyz, shPos As vXyz)
        SetObj(pObj, pPos.x, pPos.y, shPos.x, shPos.y)
        Exit Sub
    End Sub

    Sub SetObj(pObj As Object, pX As Single, pY As Single, Optional shX As Single = 0, Optional shY As Single = 0)
        '左上の座標を決めてこの関数に入力する
        pObj.Left = pX + shX
        pObj.Top = pY + shY
        Exit Sub
    End Sub

    ''' <summary>
    ''' True when GC.IntCnt is a multiple of pModN, otherwise the default False; pModN 30 fires on
    ''' counts 0, 30, 60 and so on.
    ''' </summary>
    Public Function reInterval(pModN As Integer) As Boolean
        If GC.IntCnt Mod pModN = 0 Then Return True
    End Function
    ''' <summary>
    ''' True only during milliseconds of the timeGetTime clock that are multiples of pModN, so the
    ''' result depends on the exact moment of the call rather than on how many calls were made.
    ''' </summary>
    Public Function reTiming(pModN As Integer) As Boolean
        If timeGetTime() Mod pModN = 0 Then Return True
    End Function
    Public Function reTim() As Integer
        Return Environment.TickCount
    End Function

    '<前提．C_C．配列　ｏｆ　Dataの場合，このbyrefじゃなくつける場所を変える。　＞
    Sub InitArrayNumber(ByRef pArr(), Optional pStN = 0)
        ' Fills with consecutive numbers from pStN, starting at index 0: a 3-element array with
        ' pStN 5 becomes 5, 6, 7.
        For i As Integer = 0 To UBound(pArr)
            pArr(i) = pStN + i
        Next
    End Sub

    ''' <summary>
    ''' Fill helpers give every slot the same value; in InitArray_Ob a reference-type value is one
    ''' shared instance in every slot.
    ''' </summary>
    Sub InitArray_Lng(ByRef pArr() As Long, Optional pSetN As Object = 0)
        For i As Integer = 0 To UBound(pArr)
            pArr(i) = pSetN
        Next
    End Sub
    Sub InitArray_Ob(ByRef pArr() As Object, Optional pSetN As Object = 0)
        For i As Integer = 0 To UBound(pArr)
            pArr(i) = pSetN
        Next
    End Sub
    Sub InitArray_Bool(ByRef pArr() As Boolean, Optional pSet As Object = False)
        For i As Integer = 0 To UBound(pArr)
            pArr(i) = pSet
        Next
    End Sub
    ''' <summary>
    ''' Fills only pst..ped after clamping both to the array bounds: bounds 0..9 with pst -3 and ped
    ''' 20 fill 0..9, and pst above ped fills nothing. pSetN is converted to Long once.
    ''' </summary>
    Sub InitArrayStEd(ByRef pArr() As Long, pst As Long, ped As Long, Optional pSetN As Object = 0)
        Dim rocSetN As Long = pSetN
        If pst < LBound(pArr) Then pst = LBound(pArr)
        If ped > UBound(pArr) Then ped = UBound(pArr)
        For i As Long = pst To ped
            pArr(i) = rocSetN
        Next
    End Sub
    Sub InitArrStr(ByRef pArr() As Object, Optional pSet As Object = "")
        For i As Integer = 0 To UBound(pArr)
            pArr(i) = pSet
        Next
    End Sub

    ''' <summary>
    ''' 0 stays 0; any other value, negative ones included, becomes 1.
    ''' </summary>
    Function fIIF0_1(pN As Integer) As Integer
        Return IIf(pN = 0, 0, 1)
    End Function

    ''' <summary>
    ''' Signed turn from pA to pB folded into -180..180 with at most one 360-degree correction: pA
    ''' 350 and pB 10 give -340, corrected to 20; pA 10 and pB 350 give -20. pflg 1 returns the
    ''' magnitude.
    ''' </summary>
    Function SaAng(pA As Single, pB As Single, Optional pflg As Integer = 0) As Single
        ' pB - pA
        SaAng = pB - pA
        If SaAng < -180 Then SaAng = pB + 360 - pA
        If SaAng > 180 Then SaAng = pB - (pA + 360)
        If pflg = 1 Then SaAng = Math.Abs(SaAng)
    End Function


    ''' <summary>
    ''' Adds plAng to pAng and wraps into 0 up to 360. VB Mod keeps the dividend's sign, and the
    ''' added 360 keeps the sum positive for pAng within 0..360: 350 + 30 gives 740 Mod 360 = 20,
    ''' and 10 - 30 gives 340.
    ''' </summary>
    Public Function AngKaitenIn360(pAng As Single, plAng As Single) As Single
        Dim durAng As Single = plAng Mod 360
        AngKaitenIn360 = (pAng + durAng + 360) Mod 360

    End Function


    ''' <summary>
    ''' Binary search on pArr sorted ascending by Value, as RndQuickSort with pFlg True leaves it.
    ''' Returns the n of the element equal to pN, or -1; with pFlg 1 the n of the element where the
    ''' search stopped comes back even without a match. An empty array gives l 0 &gt; r -1, so -1.
    ''' </summary>
    Function bSearch(pArr() As sArray, pN As Object, Optional pFlg As Integer = 0) As Long
        Dim m As Long
        Dim l As Long = LBound(pArr)
        Dim r As Long = UBound(pArr)
        Dim i As Integer = 0
        Do While r > l
            ' The midpoint is a Double converted to Long with ties to even: (0 + 3) * 0.5 = 1.5
            ' becomes 2, and (0 + 1) * 0.5 = 0.5 becomes 0.
            m = (l + r) * 0.5
            Select Case pArr(m).Value
                Case Is < pN
                    l = m + 1
                Case Is > pN
                    r = m - 1
                Case Else
                    ' A match collapses the range onto m, which ends the loop.
                    l = m
                    r = m

            End Select
            sKa(i)
        Loop
        If l > r Then Return -1
        ' When the loop ends with l = r that element may not have been compared yet, so it is
        ' checked here: Values 10, 20, 30 searched for 30 move l from 0 to 2 after one step and
        ' match here.
        If pArr(l).Value = pN Or pFlg = 1 Then
            Return pArr(l).n
        Else
            Return -1
        End If
    End Function


    Public Sub GetObjtoWH(ByRef rPos As vXyz, pObj As Object, Optional pby As Single = 1)
        ' Uses the client area, without borders, scaled by pby.
        rPos.x = pObj.ClientSize.Width * pby
        rPos.y = pObj.ClientSize.Height * pby
        Exit Sub
    End Sub
    Sub Set_ObjtoLTWHCe(ByRef rPosE As PosEn, pObj As Object)
        ' Fills LT, WH and the center point: left 10 and width 40 give Ce.x 30.
        Get_ObjLT(rPosE.LT, pObj)
        rPosE.WH.x = pObj.width
        rPosE.WH.y = pObj.height
        rPosE.Ce.x = rPosE.LT.x + (rPosE.WH.x * 0.5)
        rPosE.Ce.y = rPosE.LT.y + (rPosE.WH.y * 0.5)
    End Sub
    Public Sub Get_ObjLT(ByRef rPos As vXyz, pObj As Object)
        rPos.x = pObj.left
        rPos.y = pObj.top
        Exit Sub
    End Sub
    Public Sub GetImgtoWH(ByRef rWH As vXyz, pImg As Image, Optional pby As Single = 1)
        rWH.x = pImg.Width * pby
        rWH.y = pImg.Height * pby
        Exit Sub
    End Sub

    '<色を変える>
    Sub resetPen(ByRef pPen As Pen, pColor As Color, Optional pW As Integer = 1)
        ' Reuses the caller's Pen by changing its color and width in place.
        pPen.Color = pColor
        pPen.Width = pW
    End Sub
    Sub resetBrush(ByRef pBrush As Object, pColor As Color)
        ' pBrush is late-bound, so it must expose a settable Color, as SolidBrush does.
        pBrush.Color = pColor
    End Sub

    Function LoadImg(pFol As String, pFile As String) As Image
        ' Joins folder and file with "/", which Windows paths accept; the returned Image keeps the
        ' file open until it is disposed.
        Return Image.FromFile(pFol & "/" & pFile)
    End Function


    'カーソルの実行場所をOriginの場所にする。
    Function GetGamenNoCursolPos() As vXyz
        Dim kiI As Integer = Cursor.Position.X
        Dim kiI2 As Integer = Cursor.Position.Y
        Cursor.Position = New Point(0, 0)
    End Function

    ''' <summary>
    ''' Converts the pointer position to the form's client coordinates: with the client origin at
    ''' screen (200, 100) and the pointer at (250, 130) the result is (50, 30); outside the client
    ''' area the values go negative or past its size.
    ''' </summary>
    Function GetFormNoCursolPos(pfrm As Form) As vXyz
        Dim nowP As Point
        Dim cursolP As Point = Cursor.Position

        '画面の基準をフォーム上の基準に変更
        nowP = pfrm.PointToClient(cursolP)

        '座標を変換
        GetFormNoCursolPos.x = nowP.X
        GetFormNoCursolPos.y = nowP.Y

    End Function
    ''' <summary>
    ''' 5 gives "+5", -5 keeps its own minus as "-5", and 0 gives an empty string unless pflg is 1,
    ''' which gives "±0".
    ''' </summary>
    Function tasuMarkPluMin(pN As Object, Optional pflg As Integer = 0) As String
        Dim R As String = "", wR As String = ""
        If pN > 0 Then wR = "+" & pN
        If pN = 0 And pflg = 1 Then wR = "±" & pN
        If pN < 0 Then wR = pN
        R = wR
        Return R
    End Function
    ''' <summary>
    ''' Always signed, with full-width plus and minus before the absolute value: -3 gives "－3" and 0
    ''' gives "±0".
    ''' </summary>
    Function reFugou(pNum) As String
        Dim R As String = ""
        If pNum < 0 Then R = "－" & Math.Abs(pNum)
        If pNum = 0 Then R = "±" & Math.Abs(pNum)
        If pNum > 0 Then R = "＋" & Math.Abs(pNum)
        Return R
    End Function
    ''' <summary>
    ''' Only the sign character, with half-width plus and minus.
    ''' </summary>
    Function getFugou(pNum) As String
        Dim R As String = ""
        If pNum < 0 Then R = "-"
        If pNum = 0 Then R = "±"
        If pNum > 0 Then R = "+"
        Return R
    End Function
    ''' <summary>
    ''' Flips 0 and 1; other values map to 1 - n, so 3 gives -2. sHan01 does the same in place.
    ''' </summary>
    Function fHan01(pN As Integer) As Integer
        Return 1 - pN
    End Function
    Sub sHan01(ByRef rN As Integer)
        rN = 1 - rN
    End Sub
End Module
