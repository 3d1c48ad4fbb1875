' Builds candidate collision pairs for battle objects by bucketing them into a grid of boxes. It
' also plans each fleet's route as an 11-point curve from the leader's current, middle and last
' positions, and prepares formation boards. SetColiArrA drives the collision path: Get_eHakoI
' expands each active object's bounding square to box ids, and Set_ColiArA appends them to
' ColiArA. The rows are then counted, grouped per box and paired, and the final pairs are grouped
' by lower id in ColiArD. Set_JinPan must run its steps in order, because Set_JBo scores and sorts
' the formation list that Jin_DataSet assembles into jData.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

#Region "ジン盤描画関数群"
#End Region
    ''' <summary>
    ''' Rebuilds ColiArA and ColiArD from scratch on each call. koN advances only for objects whose
    ''' rflg is set, so koID is an object's position among active objects, not its KoAr index. The
    ''' work is a chain of counting sorts: tally rows per box, give each crowded box a start offset,
    ''' place the ids, then form the pairs.
    ''' </summary>
    Public Sub SetColiArrA()
        Dim koN As Long
        Dim TS(), FIDs(), eBHak() As Long
        Dim xc() As ColliOb3_Hst
        Dim eC_Ref() As ColliOb3_Hst
        Dim [TO] As ObjVec
        Dim ALWH As PosEn
        Dim sP As Single
        Dim l_koHaR() As Long
        Dim cTbl() As ColliOb4
        ReDim ColiArA(zArrN)
        InitColiArA(ColiArA, 0, UBound(ColiArA), -1)
        Dim eBHK_i As Long = 0
        ReDim FIDs(3)
        ReDim eBHak(0)
        For Each Ko In KoAr
            If Ko.rflg = True Then
                Select Case Ko.oID
                    Case 0
                        [TO] = UD(Ko.uID).oVec
                    Case 1
                        [TO] = AstD(Ko.uID)
                    Case 2
                        [TO] = MisD(Ko.uID).oVec
                End Select
                ' The radius for the box lookup is Vec.r, except for oID 1 entries of GID 0 or 1,
                ' which use Gr.
                sP = [TO].Vec.r
                If [TO].oID = 1 Then
                    Select Case [TO].GID
                        Case 0, 1
                            sP = [TO].Vec.Gr
                    End Select
                End If
                Set_LTWH(ALWH, [TO].Vec.Now, sP)
                Get_HakoID_4(ALWH, BunL, FIDs)
                ' FIDs holds corner box ids. Get_eHakoI expands them to every box the square
                ' covers, and Set_ColiArA appends one (box, object) row per box, advancing eBHK_i.
                Get_eHakoI(eBHak, FIDs)
                Set_ColiArA(eBHK_i, eBHak, koN)
                sKa(koN, 1)
            End If
        Next
        ' TS counts rows per box. Box ids beyond bfBlo are folded into box 624, and the placement
        ' pass repeats this folding so that counts and placement agree.
        ReDim TS(UBound(bfBlo))
        For Each eaU In ColiArA
            If eaU.bID > UBound(bfBlo) Then eaU.bID = 624
            If eaU.bID > -1 Then
                sKa(TS(eaU.bID), 1)
            End If
        Next
        Dim TSize As Integer, st As Long
        TSize = 100
        Dim xxC As Long
        ReDim xc(TSize)
        InitArrHst(xc, 0, TSize, -1)
        ReDim eC_Ref(UBound(bfBlo))
        st = 0
        Dim eC_iRef As Long = 0
        For io As Long = 0 To UBound(TS)
            ' Only boxes holding two or more rows can produce pairs. Each such box gets a start
            ' offset st into l_koHaR; counts 3 and 2, for example, give offsets 0 and 3, and st
            ' ends at 5. xc lists these boxes in order and grows in steps of 100 with new slots
            ' set to -1, while eC_Ref is indexed by box id for the placement pass.
            If TS(io) > 1 Then
                If eC_iRef > TSize Then
                    xxC = eC_iRef
                    sKa(TSize, 100)
                    ReDim Preserve xc(TSize)
                    InitArrHst(xc, xxC, TSize, -1)
                End If
                With xc(eC_iRef)
                    .stI = st
                    .Max = TS(io)
                    .n = 0
                End With
                sKa(eC_iRef, 1)

                With eC_Ref(io)
                    .stI = st
                    .Max = TS(io)
                    .n = 0
                End With
                sKa(st, eC_Ref(io).Max)
            End If
        Next
        ReDim l_koHaR(st - 1)
        InitArrayStEd(l_koHaR, 0, st, -1)
        Dim l_koHa_i As Long = 0
        ' Counting-sort placement: each row's object id goes to its box's start plus the box's
        ' running count n. Boxes with a single row are counted but not stored.
        For Each eaU In ColiArA
            Dim u As Long = eaU.bID
            If u > -1 Then
                If u > UBound(bfBlo) Then u = 624
                If eC_Ref(u).Max > 1 Then l_koHaR(eC_Ref(u).stI + eC_Ref(u).n) = eaU.koID
                sKa(eC_Ref(u).n, 1)
                sKa(l_koHa_i, 1)
            End If
        Next
        TSize = 100
        Dim eu_i As Long = 0
        ReDim cTbl(TSize)
        InitColiArC(cTbl, 0, TSize, -1)
        ' Every unordered pair within a crowded box goes into cTbl with the smaller object id in
        ' uIDa; a box of 3 ids yields 3 pairs, and n ids yield n(n-1)/2. xc slots that were never
        ' filled keep stI -1 and are skipped. Two objects sharing several boxes produce the same
        ' pair once per shared box here.
        For Each eC_R In xc
            Dim ccs, cce As Long
            If eC_R.stI > -1 Then
                For s = eC_R.stI To eC_R.stI + eC_R.Max - 1
                    For t = s + 1 To eC_R.stI + eC_R.Max - 1
                        ccs = l_koHaR(s)
                        cce = l_koHaR(t)
                        If ccs > cce Then
                            ccs = l_koHaR(t)
                            cce = l_koHaR(s)
                        End If
                        'あたり判定記録用にテーブル記録(ソート済み)
                        If eu_i > TSize Then
                            xxC = eu_i
                            sKa(TSize, 100)
                            ReDim Preserve cTbl(TSize)
                            InitColiArC(cTbl, xxC, TSize, -1)
                        End If
                        With cTbl(eu_i)
                            .rflg = 1
                            .uIDa = ccs
                            .uIDb = cce
                        End With
                        sKa(eu_i, 1)
                    Next
                Next
            End If
        Next
        ' Second counting sort, keyed by uIDa: TSeuds counts pairs per lower id, cPeuds gives each
        ' id its start in ColiArD, and eu_i ends as the total pair count.
        Dim TSeuds() As Long
        Dim cPeuds() As ColliOb3_Hst
        ReDim TSeuds(UBound(KoAr))
        For Each euc In cTbl
            If euc.rflg = 1 Then sKa(TSeuds(euc.uIDa), 1)
        Next
        ReDim cPeuds(UBound(TSeuds))
        eu_i = 0
        For ips = 0 To UBound(TSeuds)
            If TSeuds(ips) > 0 Then
                With cPeuds(ips)
                    .stI = eu_i
                    .Max = TSeuds(ips)
                    .n = 0
                    sKa(eu_i, .Max)
                End With
            End If
        Next
        ReDim ColiArD(eu_i - 1)
        InitColiArC(ColiArD, 0, eu_i, -1)
        ' This check uses the capacity of cTbl, not the pair count. Above 2000 the label l1 is
        ' shown when zPMode exceeds 2; above 10000 its text turns red and the sub returns before
        ' any pair is copied into ColiArD.
        If UBound(cTbl) > 2000 Then
            If zPMode > 2 Then l1.Visible = True
            If UBound(cTbl) > 10000 Then
                l1.ForeColor = Color.Red
                l1.Text = CStr(UBound(cTbl))
                Return
            End If
        End If
        ' Pairs are copied into ColiArD grouped by uIDa. Before the group's count n advances, the
        ' new entry is compared with the entries already placed in that group. If the same uIDb is
        ' already there, rflg becomes -1, so only the first copy of a repeated pair keeps rflg 1.
        For Each eaB In cTbl
            Dim ia, ib As Long
            Dim cs As Long
            Dim ce As Long
            Dim ids As Long
            ids = eaB.uIDa
            If ids > -1 Then
                ia = cPeuds(ids).stI
                ib = cPeuds(ids).n
                With ColiArD(ia + ib)
                    .uIDa = eaB.uIDa
                    .uIDb = eaB.uIDb
                    .rflg = 1
                    cs = ia
                    ce = ia + ib - 1
                    For i = cs To ce
                        If ColiArD(i).uIDb = .uIDb Then
                            .rflg = -1
                        End If
                    Next
                    sKa(cPeuds(ids).n, 1)
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lists every box id in the rectangle that starts at box pHI(0), with pHI(1) ending its first
    ''' row and pHI(2) starting its last row; BunN is the number of boxes per row. s0 is the column
    ''' span and t0 the row span. For example, BunN 25 and pHI 26, 28, 76 give boxes 26-28, 51-53
    ''' and 76-78. When both spans are 0, only pHI(0) is returned, and pHI(3) is never read.
    ''' </summary>
    Public Sub Get_eHakoI(ByRef pe() As Long, ByVal pHI() As Long)
        Dim pu0, ku As Long
        Dim i, j, s0, t0 As Integer
        pu0 = 0
        ReDim pe(pu0)
        pe(pu0) = pHI(0)
        s0 = pHI(1) - pHI(0)
        t0 = (pHI(2) - pHI(0)) \ BunN
        If s0 > 0 Or t0 > 0 Then
            For i = 0 To t0
                ku = pHI(0) + i * BunN
                For j = 0 To s0
                    ReDim Preserve pe(pu0)
                    pe(pu0) = ku + j
                    sKa(pu0, 1)
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Replaces repeated ids with -1 in place, keeping the first occurrence. Suu counts the later
    ''' slots that are already -1 or have just been cleared; when it equals every slot after i,
    ''' nothing remains to compare and the sub returns early.
    ''' </summary>
    Public Sub Cleaning_HakoI(ByRef HakoI() As Long)
        Dim Suu As Integer
        Dim uBo As Integer '配列要素数

        '重複するidの排除
        uBo = UBound(HakoI)
        For i = 0 To uBo - 1
            If HakoI(i) > -1 Then
                Suu = 0
                For j = i + 1 To uBo
                    If HakoI(j) = -1 Then
                        sKa(Suu, 1)
                    End If
                    If HakoI(i) = HakoI(j) Then
                        HakoI(j) = -1
                        sKa(Suu, 1)
                    End If
                Next
                If Suu = uBo - i Then
                    Return
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends one ColiArA row per non-negative box id, tagged with object number pn1. pnA is the
    ''' shared write cursor and is returned advanced. When it passes the end, the array grows by
    ''' zArrN and the new slots are initialised with -1.
    ''' </summary>
    Public Sub Set_ColiArA(ByRef pnA As Long, ByVal HakoI() As Long, ByVal pn1 As Long)
        Dim pnAMax As Long
        pnAMax = UBound(ColiArA)
        For Each ehK In HakoI
            If ehK > -1 Then
                If pnA > pnAMax Then
                    ReDim Preserve ColiArA(pnAMax + zArrN)
                    pnAMax = UBound(ColiArA)
                    InitColiArA(ColiArA, pnA, pnAMax, -1)
                End If
                ColiArA(pnA).bID = CInt(ehK)
                ColiArA(pnA).koID = pn1
                sKa(pnA, 1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Plans the route of every fleet, or only of fleet pFNo when it is 0 or more. The leader is
    ''' unit UCoi0(i).st. Its Now, Midd and Last positions become route points 0, 5 and 10, and then
    ''' all 11 points are recomputed along a curve.
    ''' </summary>
    Public Sub SetRoutData(Optional ByVal pFNo As Integer = -1)
        Dim mN As Integer
        Dim mdiP As vXyz
        Dim px, py As Single
        Dim n As Integer
        Dim ub As Integer
        Dim pp As Single
        Dim pd As Single
        mN = 0
        ub = UBound(FD)
        If pFNo > -1 Then
            mN = pFNo
            ub = pFNo
        End If
        For i = mN To ub
            With FD(i).D_RDat
                '航路計画
                .Pos(0) = UD(UCoi0(i).st).oVec.Vec.Now
                .Pos(5) = UD(UCoi0(i).st).oVec.Vec.Midd
                .Pos(10) = UD(UCoi0(i).st).oVec.Vec.Last

                ' The control point mirrors the chord midpoint through Midd, since both branches
                ' give 2*Midd - midpoint. For example, Now.x 0, Last.x 100 and Midd.x 60 give a
                ' midpoint of 50 and px 70.
                mdiP.x = (.Pos(0).x + .Pos(10).x) * 0.5
                mdiP.y = (.Pos(0).y + .Pos(10).y) * 0.5
                '2次
                If mdiP.x > .Pos(5).x Then
                    px = .Pos(5).x - Abs(mdiP.x - .Pos(5).x)
                Else
                    px = .Pos(5).x + Abs(mdiP.x - .Pos(5).x)
                End If
                If mdiP.y > .Pos(5).y Then
                    py = .Pos(5).y - Abs(mdiP.y - .Pos(5).y)
                Else
                    py = .Pos(5).y + Abs(mdiP.y - .Pos(5).y)
                End If
                'スプライン曲線で補間
                For j = 0 To 10
                    pp = GetSprine(j, .Pos(0).x, px, .Pos(10).x, 10)
                    .Pos(j).x = pp
                    pd = GetSprine(j, .Pos(0).y, py, .Pos(10).y, 10)
                    .Pos(j).y = pd
                    ' Points are clamped into bAreaWH with a margin of 5 only while the form is
                    ' visible.
                    If Me.Visible Then
                        PosInPos(.Pos(j), bAreaWH, 5)
                    End If
                Next
                ' neAng(j-1) is the heading from point j-1 to point j, so neAng holds 10 segment
                ' headings, and slot 10 takes the leader's final angle LAng.
                For j = 1 To 10
                    xy1_2toAngleNomi_Pos(.Pos(j - 1), .Pos(j), .neAng(j - 1))
                Next
                ' The leader starts toward route point 1 (nRID 1) with the first segment's
                ' heading.
                UD(UCoi0(i).st).oVec.Vec.MidAng = .neAng(5)
                UD(UCoi0(i).st).oVec.Vec.nAng = .neAng(0)
                UD(UCoi0(i).st).oVec.Vec.nPos = .Pos(1)
                UD(UCoi0(i).st).oVec.Vec.nRID = 1
                .neAng(10) = UD(UCoi0(i).st).oVec.Vec.LAng
            End With
            ' Followers are the cnt units after the leader. Each gets route index 1 and its own
            ' next position. JinSet is then called with the leader's last position and angle, the
            ' follower's Last and factor 1.5, and the follower takes the leader's LAng.
            For n = UCoi0(i).st + 1 To UCoi0(i).st + UCoi0(i).cnt
                With UD(n).oVec.Vec
                    .nRID = 1
                    GetnPosAtoB(n, i)
                    JinSet(UD(UCoi0(i).st).oVec.Vec, UD(UCoi0(i).st).oVec.Vec.Last, UD(n).oVec.Vec, UD(UCoi0(i).st).oVec.Vec.LAng, UD(n).oVec.Vec.Last, 1.5F)
                    .LAng = UD(UCoi0(i).st).oVec.Vec.LAng
                End With
            Next
        Next
    End Sub
    ''' <summary>
    ''' Order matters: the layout is set first, then jData is assembled, and then Set_JBo sizes JBo
    ''' and SortJ from jData.
    ''' </summary>
    Private Sub Set_JinPan()
        prSelFn = 0
        Jin_SomeSet()
        Jin_DataSet()
        Set_JBo()
    End Sub
    ''' <summary>
    ''' Scores each formation in jData into JBo, then builds three index tables, one per score slot.
    ''' RndQuickSort orders each table by that score, while Sort(ps).n keeps the formation index.
    ''' </summary>
    Private Sub Set_JBo()
        Dim ji As Long
        Dim spa As Integer
        Dim bs As Long = UBound(jData)
        ReDim JBo(bs)
        For ji = 0 To bs
            JBo(ji).initiaalize()
            Calc_Hosei_JBo(ji)
        Next
        For spa = 0 To 2
            SortJ(spa).initiaalize(bs)
        Next
        For spa = 0 To 2
            For ps = 0 To bs
                SortJ(spa).Sort(ps).n = ps
                SortJ(spa).Sort(ps).Value = JBo(ps).pts(spa)
            Next
            RndQuickSort(SortJ(spa).Sort, LBound(SortJ(spa).Sort), UBound(SortJ(spa).Sort), False)
        Next
    End Sub
    ''' <summary>
    ''' Scores formation pJi. Its 10 positions are reduced to grid cells by integer division by
    ''' masuwh, and the cells must fall in 0 to 10 to fit tIt. For each cell and each of the three
    ''' score kinds, subHoseiCal compares it against all 10 cells, and the result is summed into
    ''' hosei. rMinMax then adjusts each total before it is stored in JBo(pJi).pts.
    ''' </summary>
    Public Sub Calc_Hosei_JBo(ByVal pJi As Long)
        Dim les() As Integer
        Dim tIt(,) As Integer
        Dim xeD(9) As vXyz
        ReDim les(2)
        ReDim tIt(10, 10)
        For i = 0 To 9
            xeD(i).x = jData(pJi).B_Pos(i).x \ masuwh
            xeD(i).y = jData(pJi).B_Pos(i).y \ masuwh
            tIt(CInt(xeD(i).x), CInt(xeD(i).y)) = 1
        Next
        '味方視点
        Dim hosei(2) As Integer
        For ip = 0 To 9
            For a = 0 To 2
                subHoseiCal(xeD(ip), xeD, les(a), a)
                sKa(hosei(a), les(a))
            Next
        Next
        For q = 0 To UBound(hosei)
            rMinMax(hosei(q), 0, hosei(q))
            JBo(pJi).pts(q) = hosei(q)
        Next
    End Sub
    ''' <summary>
    ''' Concatenates JMst and then JDat into jData. After the first loop, i equals the number of
    ''' JMst entries; for example, 5 masters and 3 entries give g 5, d 7 and jData 0 to 7.
    ''' </summary>
    Private Sub Jin_DataSet()
        Dim i As Integer
        Dim d As Integer
        Dim g As Integer
        ReDim jData(UBound(JMst) + UBound(JDat) + 1)
        For i = 0 To UBound(JMst)
            jData(i) = JMst(i)
        Next
        g = i
        d = i + UBound(JDat)
        For i2 = g To d
            jData(i2) = JDat(i2 - g)
        Next
    End Sub

    ''' <summary>
    ''' Each page cell is a square as tall as iJBook's client area, and j_Dn.WH.x is how many such
    ''' squares fit across its width; a 600 by 200 area gives 3.
    ''' </summary>
    Private Sub Jin_SomeSet()

        j_C.x = 1
        j_C.y = 0
        Dim sx, sy As Integer
        sx = iJBook.ClientSize.Height
        sy = iJBook.ClientSize.Width \ sx
        YobunN = 1
        With j_En
            .LT.x = 0
            .LT.y = 0
            .WH.x = sx
            .WH.y = sx
            .Ce.x = sx * 0.5
            .Ce.y = sx * 0.5
        End With
        With j_Dn
            .WH.x = (iJBook.ClientSize.Width - j_En.LT.x) \ j_En.WH.x
            .WH.y = 0
        End With
        j_dID = -YobunN

        SetJinLine()
    End Sub

    Private Sub SetJinLine()
        Dim k As Integer
        Dim bmp As Bitmap
        Dim mi As Integer
        mi = iJin.Height / 11

        bmp = New Bitmap(iJin.Width, iJin.Height)
        m_Graphics.g = Graphics.FromImage(bmp)
        SimpleDisp(m_Graphics.g, iJin.BackgroundImage, iJin.Width / f_11Hensei.iJin.Width)
        For k = 1 To 10
            m_Graphics.p = Pens.DarkGray
            If k = 5 Or k = 6 Then m_Graphics.p = Pens.Red
            '縦線
            m_Graphics.g.DrawLine(m_Graphics.p, k * mi, 0, k * mi, iJin.Height)
            '横線
            m_Graphics.g.DrawLine(m_Graphics.p, 0, k * mi, iJin.Height, k * mi)
        Next
        iJin.BackgroundImage = bmp
    End Sub
#Region "テスト用"
    ''' <summary>
    ''' Test data. TUID ends as 1, so UV gets 2 units laid out on a 25-column grid 100 apart, with
    ''' flag 1 to 10 and GID cycling through 12 values. TV gets 2*UBound(GAst)+1 entries, each at
    ''' 5000 plus a plumiRndCI(5000) offset on each axis. r is 0.4 times Get_AorB's "small" pick of
    ''' the image sides, and Dsipr is half its "big" pick.
    ''' </summary>
    Private Sub TestObjSet()
        Dim i, j As Integer
        Dim TUID As Integer
        Dim img As Image
        Dim cSize As Integer
        TUID = 99
        TUID = 1
        ReDim UV(TUID)
        cSize = 10
        Dim gID, fg As Integer
        Dim xs As Integer = 25
        cSize = 100
        For p As Integer = 0 To UBound(UV)
            With UV(p)
                fg = p Mod 10 + 1
                gID = p Mod 12
                .Vec.Now.x = (p Mod xs) * cSize
                .Vec.Now.y = (p \ xs) * cSize
                .Vec.Ang = (p Mod 10) * 10
                .FlagID = fg
                .GID = gID
            End With
        Next
        With GC
            .Dfby = 1
        End With

        ReDim TV(UBound(GAst) * 2)
        For i = 0 To UBound(TV)
            j = i Mod UBound(GAst)
            img = GAst(CInt(j))
            With TV(i)
                .GID = j
                .Vec.Now.x = 5000 + plumiRndCI(5000)
                Wait(rRnd(0.003, 0))
                .Vec.Now.y = 5000 + plumiRndCI(5000)
                Wait(rRnd(0.003, 0))
                .Vec.r = Get_AorB(img.Width, img.Height, "small") * 0.5 * 0.8
                .Vec.Dsipr = Get_AorB(img.Width, img.Height, "big") * 0.5
            End With
        Next
    End Sub
#End Region
End Class
