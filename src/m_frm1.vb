''' <summary>
''' Holds module-wide formation state and helpers that work on ability records in AMst, found by
''' AUID through rAUIDtoAi, and on fleets in ffiFD. Ability, credit and history text are assembled
''' into display strings. Unit positions are mapped onto an 11-by-11 grid using the cell width
''' masuwh. Bonus totals are summed from HoseiMst around each unit, and live units are split into
''' groups 0, 1 and 2 around unit 0. Other helpers reset or copy fleet and unit data, test whether
''' two drag samples are near each other, and draw a weighted random index.
''' </summary>
Module m_frm1
    Public B_TettaiFlg As Integer
    Public mStageFlg As Integer

    Public eiFaP(5) As PosEn

    Public ffeiFaP(5) As PosEn

    Public ffeiFj As PosEn
    ''' <summary>
    ''' Computed once, when the module is first used, from the width of iJin at that moment; later
    ''' width changes do not update it. "/" gives a Double that is rounded into the Integer, so a
    ''' width of 550 gives 50 and a width of 560 (50.9) gives 51.
    ''' </summary>
    Public masuwh As Integer = f_11Hensei.iJin.Width / 11

    Public f11_SID(1) As Integer
    Public Structure ZahyouList
        Public OnI As Integer
        Public oID As Integer
        Public oID2 As String
        Public LRFlg As Integer
        Public Zahyou As Single
    End Structure
    Public ZaL() As ZahyouList
    Public ColL() As Long
    Public Const ColLMax As Integer = 100
    Public BefColMax As Integer
    ''' <summary>
    ''' Grid size that sizes the iC arrays and matches the 11 divisions used for masuwh.
    ''' </summary>
    Public Const JinMasu As Integer = 11

    ''' <summary>
    ''' Number of characters per line when retNameAbiCreNext wraps the history text.
    ''' </summary>
    Public HistEd As Integer = 21

    ''' <summary>
    ''' Sums HoseiMst(pN, row, col) over every entry of tjXy within three cells of pMxy on both
    ''' axes, using a 7x7 window where pMxy sits at (3,3). The offset is reversed: with centre
    ''' (5,5), a point at (7,4) maps to col 3-2=1 and row 3-(-1)=4, while (9,5) gives col -1 and is
    ''' skipped. The total starts at zero on each call and is written to rHoseiPts only at the end,
    ''' so callers may pass in a stale value.
    ''' </summary>
    Public Sub subHoseiCal(ByVal pMxy As vXyz, ByVal tjXy() As vXyz, ByRef rHoseiPts As Integer, pN As Integer)
        Dim tv As vXyz
        Dim tHosei As Integer = 0
        Dim i As Integer
        For i = 0 To UBound(tjXy)
            tv.x = 3 - (tjXy(i).x - pMxy.x)
            tv.y = 3 - (tjXy(i).y - pMxy.y)
            If tv.x <= 6 And tv.x >= 0 And tv.y <= 6 And tv.y >= 0 Then
                sKa(tHosei, HoseiMst(pN, tv.y, tv.x))
            End If
        Next
        rHoseiPts = tHosei
    End Sub
    ''' <summary>
    ''' Returns one line of the six stored ability values at index 2, each with its label, or an
    ''' empty string when the AUID has no record.
    ''' </summary>
    Public Function retAUID_toAbi(pAUID As String, Optional pflg As Integer = 0) As String
        Dim retstr As String = ""
        Dim tAi As Long
        tAi = rAUIDtoAi(pAUID)
        If tAi = -1 Then Return retstr
        Dim tStr As String = ""
        With AMst(tAi)
            tStr &= "統 " & .B_Com(2) & " "
            tStr &= "運 " & .B_Man(2) & " "
            tStr &= "情 " & .B_Int(2) & " "
            tStr &= "機 " & .B_Mob(2) & " "
            tStr &= "攻 " & .B_Att(2) & " "
            tStr &= "防 " & .B_Def(2) & NL(1)
        End With
        retstr = tStr
        retAUID_toAbi = retstr
    End Function
    ''' <summary>
    ''' Builds a multi-line block: the name with attribute names in brackets, the ability line from
    ''' retAUID_toAbi, the credit padded to 14 with the next threshold from rNextCre for SelSide,
    ''' and then the wrapped history.
    ''' </summary>
    Public Function retNameAbiCreNext(pAUID As String, Optional pflg As Integer = 0) As String
        Dim tRet As String = ""
        Dim tAi As Long
        tAi = rAUIDtoAi(pAUID)
        If tAi = -1 Then Return tRet
        Dim tStr As String = ""
        sKa(tStr, retName_AUID(pAUID, pflg, ""))
        sKa(tStr, " 【" & AtbMst(AMst(tAi).C_Atb).iAtbName & " " & AtbMst(AMst(tAi).C_Atb).Name & "】")
        sKa(tStr, NL(1))
        stKa(tStr, retAUID_toAbi(pAUID, pflg))
        Dim tCre As Long = AMst(tAi).C_Credit(1)
        sKa(tStr, "功績 " & RetStr(ReConma(tCre, "pts", 0), 14, " "))
        sKa(tStr, "　next ")
        sKa(tStr, rNextCre(SelSide, tCre, "pts"))
        With AMst(tAi)
            If Trim(.C_History) <> "" Then
                sKa(tStr, NL(2))
                Dim tHis As String = .C_History
                Dim t3 As String = tHis
                Dim tHis2 As String = ""
                Dim tst As Integer = 1
                ' tst is the 1-based start of the next slice of tHis. With HistEd at 21, a
                ' 50-character history gives lines of 21, 21 and 8 characters. The loop ends as
                ' soon as the remaining slice is blank, so trailing spaces add no line.
                Do While Trim(t3) <> ""
                    If tst > 1 Then
                        stKa(tHis2, NL(1))
                    Else
                    End If
                    stKa(tHis2, Mid(t3, 1, HistEd))
                    sKa(tst, HistEd)
                    t3 = Mid(tHis, tst)
                Loop
                sKa(tStr, tHis2)
            End If
        End With

        tRet = tStr
        retNameAbiCreNext = tRet
    End Function
    ''' <summary>
    ''' Builds the same ability line as retAUID_toAbi.
    ''' </summary>
    Public Function retAbiValue(pAUID As String, Optional pflg As Integer = 0) As String
        Dim retstr As String = ""
        Dim tAi As Long
        tAi = rAUIDtoAi(pAUID)
        If tAi = -1 Then Return retstr
        Dim tStr As String = ""
        With AMst(tAi)
            tStr &= "統 " & .B_Com(2) & " "
            tStr &= "運 " & .B_Man(2) & " "
            tStr &= "情 " & .B_Int(2) & " "
            tStr &= "機 " & .B_Mob(2) & " "
            tStr &= "攻 " & .B_Att(2) & " "
            tStr &= "防 " & .B_Def(2) & NL(1)
        End With
        retstr = tStr
        retAbiValue = retstr
    End Function
    ''' <summary>
    ''' Returns two rows joined by a line break: ability names from reAbiName and values from
    ''' GetCAbi, each value padded to 5 and separated by pSpace. When the AUID has no record, tVs
    ''' stays empty and only the names row is filled.
    ''' </summary>
    Public Function retf11Abi(pAUID As String, Optional pOno As Integer = 0, Optional pSpace As String = " ") As String
        Dim tRet As String = ""
        Dim tStr As String = ""
        Dim tStr2 As String = ""
        Dim tStr3 As String = ""
        Dim tPts(5) As Boolean
        Dim tVs(5) As Object
        Dim tAi As Long
        Dim tSu As Integer
        Dim tSt As Integer
        tAi = rAUIDtoAi(pAUID)
        If tAi > -1 Then GetCAbi(AMst(tAi), tVs)
        Dim tIne As Integer
        Dim tEd As Integer
        ' pOno picks the index range: 0 gives 0..5, 1 and 2 give 3..5, 3 gives 1..2, and 4 and 5
        ' give the single highest of indices 1..5. Any other value leaves tSt and tEd at 0, so
        ' only index 0 is shown.
        Select Case pOno
            Case 0
                tSt = 0
                tEd = 5
            Case 1, 2
                tSt = 3
                tEd = 5
            Case 3
                tSt = 1
                tEd = 2
            Case 4, 5
                tSt = 0
                tEd = -1
                tAi = rAUIDtoAi(pAUID)
                If tAi > -1 Then
                    Dim t1 As Integer = 0
                    ' "<=" lets a later equal value win. For values 40, 70, 70, 30, 50 at indices
                    ' 1..5, tIne ends at 3. If every value is below 0, tIne stays 0.
                    For i As Integer = 1 To 5
                        If t1 <= tVs(i) Then
                            t1 = tVs(i)
                            tIne = i
                        End If
                    Next
                    tSt = tIne
                    tEd = tIne
                End If
        End Select
        Dim i2 As Integer = 0
        ' i2 counts the columns already written so that pSpace goes only between columns. When
        ' case 4 or 5 finds no record, tEd stays -1 and both rows come back empty.
        For i As Integer = tSt To tEd
            If i2 <> 0 Then
                sKa(tStr2, pSpace)
                sKa(tStr3, pSpace)
            End If
            sKa(tStr2, reAbiName(i, 2))
            tAi = rAUIDtoAi(pAUID)
            If tAi > -1 Then
                sKa(tStr3, RetStr(tVs(i), 5, " "))
            End If
            sKa(i2, 1)
        Next
        tRet = tStr2 & NL(1) & tStr3
        retf11Abi = tRet
    End Function
    ''' <summary>
    ''' Scans both sides and fleets 0..17 of ffiFD for pUID in each AUID array. On a hit, the three
    ''' Exit For steps leave t and i4 at the matching fleet and slot, and those are passed with
    ''' pSide to reSyokusekiName. rSyokuID is always set to 99, and rSyokuMei stays empty when
    ''' nothing matches.
    ''' </summary>
    Public Sub GetAssignSyokuseki(pUID As Object, pSide As Integer, ByRef rSyokuID As String, ByRef rSyokuMei As String)
        Dim satt As Boolean = False
        rSyokuID = 99
        rSyokuMei = ""
        Dim i, t, i4 As Integer
        For i = 0 To 1
            For t = 0 To 17
                With ffiFD(i, t)
                    For i4 = 0 To UBound(.AUID)
                        If pUID = .AUID(i4) Then
                            satt = True
                            Exit For
                        End If
                    Next
                End With
                If satt = True Then Exit For
            Next
            If satt = True Then Exit For
        Next
        If satt = True Then rSyokuMei = reSyokusekiName(pSide, t, i4, 1)
    End Sub
    ''' <summary>
    ''' True when two samples lie less than pBey apart on both axes and their tim values differ by
    ''' less than pTiminterval. With samples (100,100) at 0 and (103,98) at 250, the result is true;
    ''' at 310 it would be false.
    ''' </summary>
    Public Function chkMove(pDr() As cDrug, Optional pBey As Single = 5, Optional pTiminterval As Single = 300) As Boolean
        Return Math.Abs(pDr(1).Pos.x - pDr(0).Pos.x) < pBey And Math.Abs(pDr(1).Pos.y - pDr(0).Pos.y) < pBey And pDr(1).tim - pDr(0).tim < pTiminterval
    End Function
    ''' <summary>
    ''' Same position test as chkMove, without the time limit.
    ''' </summary>
    Public Function chkMove2(pDr() As cDrug, Optional pBey As Single = 5) As Boolean
        Return Math.Abs(pDr(1).Pos.x - pDr(0).Pos.x) < pBey And Math.Abs(pDr(1).Pos.y - pDr(0).Pos.y) < pBey
    End Function
    ''' <summary>
    ''' First gives each unit with ships a grid cell from relPos divided by masuwh, for example
    ''' relPos.x 120 with masuwh 50 gives column 2. It then fills each unit's three D_JHosei values
    ''' from subHoseiCal over all ten cells. A unit's own cell always lands on the window centre, so
    ''' HoseiMst(pN,3,3) is part of every live unit's total.
    ''' </summary>
    Public Sub Calc_Hosei_2(pSide As Integer, pFi As Integer)
        Dim i As Integer
        Dim i4 As Integer
        Dim i2 As Integer
        Dim iHsp(2) As Integer
        Dim iC(JinMasu - 1, JinMasu - 1) As Integer
        Dim tv(9) As vXyz
        For i = 0 To UBound(tv)
            With ffiFD(pSide, pFi).UD(i)
                If .D_Ships(0) > 0 Then
                    tv(i).x = .oVec.Vec.relPos.x \ masuwh
                    tv(i).y = .oVec.Vec.relPos.y \ masuwh
                    iC(tv(i).x, tv(i).y) = 1
                End If
            End With
        Next
        Dim tHosei(2) As Integer
        For i4 = 0 To UBound(tv)
            With ffiFD(pSide, pFi).UD(i4)
                For i2 = 0 To UBound(tHosei)
                    ' Reset first so units without ships end with zero and add nothing to the
                    ' fleet totals.
                    .D_JHosei(i2) = 0
                Next
                If .D_Ships(0) > 0 Then
                    For i2 = 0 To UBound(tHosei)
                        subHoseiCal(tv(i4), tv, .D_JHosei(i2), i2)
                        sKa(tHosei(i2), .D_JHosei(i2))
                    Next
                End If
            End With
        Next
        ' The fleet-level D_JHosei receives the per-kind sums over all units after passing through
        ' rMinMax with 0 as the lower argument.
        For i2 = 0 To UBound(tHosei)
            rMinMax(tHosei(i2), 0, tHosei(i2))
            ffiFD(pSide, pFi).D_JHosei(i2) = tHosei(i2)
        Next
    End Sub
    ''' <summary>
    ''' Runs Calc_Hosei_2 and then repeats the same computation, so the per-unit values and the
    ''' fleet totals written here replace those from the first pass; the only difference is the 0.01
    ''' argument given to rMinMax.
    ''' </summary>
    Public Sub Calc_Hosei(pSide As Integer, pFi As Integer)
        Calc_Hosei_2(pSide, pFi)
        Dim i As Integer
        Dim i4 As Integer
        Dim i2 As Integer
        Dim iHsp(2) As Integer
        Dim iC(JinMasu - 1, JinMasu - 1) As Integer
        Dim tv(9) As vXyz
        For i = 0 To UBound(tv)
            With ffiFD(pSide, pFi).UD(i)
                If .D_Ships(0) > 0 Then
                    tv(i).x = .oVec.Vec.relPos.x \ masuwh
                    tv(i).y = .oVec.Vec.relPos.y \ masuwh
                    iC(tv(i).x, tv(i).y) = 1
                End If
            End With
        Next
        Dim tHosei(2) As Integer
        For i4 = 0 To UBound(tv)
            With ffiFD(pSide, pFi).UD(i4)
                For i2 = 0 To UBound(tHosei)
                    .D_JHosei(i2) = 0
                Next
                If .D_Ships(0) > 0 Then
                    For i2 = 0 To UBound(tHosei)
                        subHoseiCal(tv(i4), tv, .D_JHosei(i2), i2)
                        sKa(tHosei(i2), .D_JHosei(i2))
                    Next
                End If
            End With
        Next
        For i2 = 0 To UBound(tHosei)
            rMinMax(tHosei(i2), 0.01, tHosei(i2))
            ffiFD(pSide, pFi).D_JHosei(i2) = tHosei(i2)
        Next
    End Sub
    ''' <summary>
    ''' Compares proposed positions in pJDat.B_Pos against the selected fleet of SelSide. rA gets
    ''' the sums over all ten proposed cells, and rHosei gets the sums over only the slots whose
    ''' current unit has ships. Both output arrays need indices 0..2.
    ''' </summary>
    Public Sub Calc_Hosei_JDat(pJDat As JinMst, rHosei() As Integer, rA() As Integer)
        Dim i As Integer
        Dim i4 As Integer
        Dim i2 As Integer
        Dim iHsp(2) As Integer
        Dim iC(JinMasu - 1, JinMasu - 1) As Integer
        Dim tv(9) As vXyz
        Dim tVA(9) As vXyz

        For i = 0 To 9
            tVA(i).x = pJDat.B_Pos(i).x \ masuwh
            tVA(i).y = pJDat.B_Pos(i).y \ masuwh
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)
                If .D_Ships(0) > 0 Then
                    iC(tv(i).x, tv(i).y) = 1
                    tv(i).x = pJDat.B_Pos(i).x \ masuwh
                    tv(i).y = pJDat.B_Pos(i).y \ masuwh
                End If
            End With
        Next
        Dim tHosei(2) As Integer
        Dim tAbi(2) As Integer
        ' tHosei is only scratch space, which is safe because subHoseiCal overwrites its ByRef
        ' result rather than adding to it.
        For i4 = 0 To 9
            For i2 = 0 To 2
                Call subHoseiCal(tVA(i4), tVA, tHosei(i2), i2)
                sKa(tAbi(i2), tHosei(i2))
            Next
            With ffiFD(SelSide, SelFi(SelSide)).UD(i4)
                If .D_Ships(0) > 0 Then
                    For i2 = 0 To 2
                        subHoseiCal(tv(i4), tv, tHosei(i2), i2)
                        sKa(iHsp(i2), tHosei(i2))
                    Next
                End If
            End With
        Next
        For i2 = 0 To 2
            rMinMax(iHsp(i2), 0, iHsp(i2))
            rMinMax(tAbi(i2), 0, tAbi(i2))
            rHosei(i2) = iHsp(i2)
            rA(i2) = tAbi(i2)
        Next
    End Sub
    ''' <summary>
    ''' Sets every element of a two-dimensional array to pSet, over both dimensions' own bounds; the
    ''' late-bound Object parameter requires the array to have exactly two dimensions.
    ''' </summary>
    Public Sub ClearArr_2(pArr As Object, Optional pSet As Object = 0)
        For t = LBound(pArr) To UBound(pArr)
            For t2 = LBound(pArr, 2) To UBound(pArr, 2)
                pArr(t, t2) = pSet
            Next
        Next
    End Sub

    ''' <summary>
    ''' Initialize runs before the side and fleet numbers are stamped from the array indices, so
    ''' those numbers are not reset afterwards.
    ''' </summary>
    Public Sub ffFD_Initialize(pFD(,) As fFleetData)
        For i = 0 To UBound(pFD)
            For i2 = 0 To UBound(pFD, 2)
                pFD(i, i2).Initialize()
                pFD(i, i2).A_Side = i
                pFD(i, i2).A_FNo = i2
                pFD(i, i2).D_RDat.initialize()
            Next
        Next
    End Sub
    Public Sub FD_Initialize(pFD(,) As FleetData)
        For i = 0 To UBound(pFD)
            For i2 = 0 To UBound(pFD, 2)
                pFD(i, i2).Initialize()
                pFD(i, i2).A_Side = i
                pFD(i, i2).A_FNo = i2
                pFD(i, i2).D_RDat.initialize()
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each unit is stamped with its side, fleet and unit index after Initialize.
    ''' </summary>
    Public Sub UD_Initialize(pUD(,,) As UnitData)
        For i = 0 To UBound(pUD)
            For i2 = 0 To UBound(pUD, 2)
                For i3 = 0 To UBound(pUD, 3)
                    pUD(i, i2, i3).Initialize()
                    pUD(i, i2, i3).A_Side = i
                    pUD(i, i2, i3).A_FNo = i2
                    pUD(i, i2, i3).A_UNo = i3
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Splits the live units of one fleet into group 0 and groups 1 and 2, stored in B_AtcNo,
    ''' around unit 0. Groups 1 and 2 exist only when AUID(1) or AUID(2) resolves to a record. The
    ''' target size for each subgroup is a third of the live units, and itmp is the size group 0
    ''' should reach.
    ''' </summary>
    Public Sub AutoAtcSet(pSide As Integer, pFi As Integer)
        Dim ia As Long
        Dim iMin1 As Boolean
        Dim iMin2 As Boolean
        Dim itmp As Integer
        Dim HanNo As Integer
        Dim i As Integer
        Dim iMin As Integer = 0
        Dim ic1 As sArray() = Nothing
        Dim ic2() As sArray = Nothing
        Dim ic(2) As Integer
        For i = 0 To 9
            With ffiFD(pSide, pFi).UD(i)
                .B_AtcNo = 0
                If .D_Ships(0) > 0 Then
                    ' ic1 and ic2 list the live units with their x and y, so their lengths equal
                    ' the live count iMin.
                    ReDim Preserve ic1(iMin), ic2(iMin)
                    ic1(iMin).n = i
                    ic1(iMin).Value = .oVec.Vec.relPos.x
                    ic2(iMin).n = i
                    ic2(iMin).Value = .oVec.Vec.relPos.y
                    sKa(iMin, 1)
                End If
            End With
        Next
        RndQuickSort(ic1, LBound(ic1), UBound(ic1), False)
        RndQuickSort(ic2, LBound(ic2), UBound(ic2), True)
        ' With 9 live units and both subgroups present, tMin is 3 and itmp becomes 9-3-3=3.
        Dim tMin As Integer = iMin \ 3
        Dim sFD As fFleetData
        With ffiFD(pSide, pFi)
            ia = rAUIDtoAi(.AUID(1))
            iMin1 = ia > -1
            ia = rAUIDtoAi(.AUID(2))
            iMin2 = ia > -1
        End With
        itmp = iMin
        If iMin1 = True Then sKa(itmp, 0 - tMin)
        If iMin2 = True Then sKa(itmp, 0 - tMin)
        ReDim ic(2)
        ' ic(0) starts as the full live count, unit 0 included, and ic(1) and ic(2) count members
        ' as units move.
        ic(0) = iMin
        Dim tMinv As UnitData
        With ffiFD(pSide, pFi)
            tMinv = .UD(0)
        End With

        ' Units right of unit 0 join group 1, and units left of it join group 2, when that group
        ' exists. Units in unit 0's column stay in group 0 for now.
        For i = 1 To 9
            With ffiFD(pSide, pFi).UD(i)
                If .D_Ships(0) > 0 Then
                    If .oVec.Vec.relPos.x > tMinv.oVec.Vec.relPos.x And iMin1 = True Then
                        .B_AtcNo = 1
                        sKa(ic(0), -1)
                        sKa(ic(1), 1)
                    End If
                    If .oVec.Vec.relPos.x < tMinv.oVec.Vec.relPos.x And iMin2 = True Then
                        .B_AtcNo = 2
                        sKa(ic(0), -1)
                        sKa(ic(2), 1)
                    End If
                End If
            End With
        Next
        ' Tops group 1 up from units in unit 0's column, walking ic2 in its sorted order, and
        ' stops once the group holds tMin units.
        If iMin1 = True And ic(1) < tMin Then
            For i = 0 To UBound(ic2)
                With ffiFD(pSide, pFi).UD(ic2(i).n)
                    If .oVec.Vec.relPos.x = tMinv.oVec.Vec.relPos.x And ic2(i).n <> 0 Then
                        .B_AtcNo = 1
                        sKa(ic(1), 1)
                        sKa(ic(0), -1)
                    End If
                    If tMin = ic(1) Then Exit For
                End With
            Next
        End If

        ' Same top-up for group 2, walking ic2 from the other end.
        If iMin2 = True And ic(2) < tMin Then
            For i = UBound(ic2) To 0 Step -1
                With ffiFD(pSide, pFi).UD(ic2(i).n)
                    If .oVec.Vec.relPos.x = tMinv.oVec.Vec.relPos.x And ic2(i).n <> 0 Then
                        .B_AtcNo = 2
                        sKa(ic(2), 1)
                        sKa(ic(0), -1)
                    End If
                    If tMin = ic(2) Then Exit For

                End With
            Next
        End If

        Dim i2 As Integer
        Dim i4 As Integer
        Dim t, i3 As Integer

        ' i2 and i4 are unit 0's column and row, the centre of the rings searched below.
        i2 = tMinv.oVec.Vec.relPos.x \ masuwh
        i4 = tMinv.oVec.Vec.relPos.y \ masuwh

        i = 0
        ' Each pass i widens the ring around unit 0. Passes 0-2 use columns ±1 on rows 0, -1 and
        ' +1, and pass 3 uses columns ±2 on the same row. Any unit found there whose group is
        ' larger than tMin goes back to group 0. After pass 7 the sub ends even if group 0 is
        ' still short of itmp.
        Do While itmp > ic(0)
            Select Case i
                Case 0
                    i3 = i4
                    t = i2 + 1
                    HanNo = i2 - 1
                Case 1
                    i3 = i4 - 1
                    t = i2 + 1
                    HanNo = i2 - 1
                Case 2
                    i3 = i4 + 1
                    t = i2 + 1
                    HanNo = i2 - 1
                Case 3
                    i3 = i4
                    t = i2 + 2
                    HanNo = i2 - 2
            End Select
            For i5 = 1 To 9
                With ffiFD(pSide, pFi).UD(i5)
                    If .D_Ships(0) > 0 Then
                        Dim tX As Integer = .oVec.Vec.relPos.x \ masuwh
                        Dim tY As Integer = .oVec.Vec.relPos.y \ masuwh
                        Select Case i
                            ' For passes 4-7, five offsets are tried per unit. For i=4 they are
                            ' (±3,0), (±2,∓1), (±2,±1), (±1,∓2) and (±1,±2). Jumping to SkipA
                            ' after a move skips the remaining offsets for that unit.
                            Case 4 To 7
                                For ity = 0 To 4
                                    If ity = 0 Then
                                        i3 = i4
                                        t = i2 + (i - 1)
                                        HanNo = i2 - (i - 1)
                                    End If
                                    If ity = 1 Then
                                        i3 = i4 - (i - 3)
                                        t = i2 + 2
                                        HanNo = i2 - 2
                                    End If
                                    If ity = 2 Then
                                        i3 = i4 + (i - 3)
                                        t = i2 + 2
                                        HanNo = i2 - 2
                                    End If
                                    If ity = 3 Then
                                        i3 = i4 - (i - 2)
                                        t = i2 + 1
                                        HanNo = i2 - 1
                                    End If
                                    If ity = 4 Then
                                        i3 = i4 + (i - 2)
                                        t = i2 + 1
                                        HanNo = i2 - 1
                                    End If
                                    If tY = i3 And (tX = t Or tX = HanNo) Then
                                        If .B_AtcNo <> 0 And tMin < ic(.B_AtcNo) Then
                                            sKa(ic(.B_AtcNo), -1)
                                            .B_AtcNo = 0
                                            sKa(ic(0), 1)
                                            GoTo SkipA
                                        End If
                                    End If
                                Next
                            Case Else
                                If tY = i3 And (tX = t Or tX = HanNo) Then
                                    If .B_AtcNo <> 0 And tMin < ic(.B_AtcNo) Then
                                        sKa(ic(.B_AtcNo), -1)
                                        .B_AtcNo = 0
                                        sKa(ic(0), 1)
                                    End If
                                End If
                        End Select
                    End If
SkipA:
                    ' Stops the scan of the current ring as soon as group 0 has reached its
                    ' target.
                    If itmp = ic(0) Then GoTo SkipB
                End With
            Next
SkipB:
            i += 1
            If i > 7 Then Exit Sub
        Loop

    End Sub


    ''' <summary>
    ''' Array members are copied over the source's bounds, so rFD's AUID, D_Hosei and D_JHosei
    ''' arrays must be at least that large.
    ''' </summary>
    Public Sub Set_ffFDtoFD(pffFD As fFleetData, ByRef rFD As FleetData)
        rFD.A_FNo = pffFD.A_FNo
        rFD.A_Side = pffFD.A_Side
        For i = LBound(pffFD.AUID, 1) To UBound(pffFD.AUID, 1)
            rFD.AUID(i) = pffFD.AUID(i)
        Next
        rFD.D_Credit = pffFD.D_Credit
        For i = LBound(pffFD.D_Hosei, 1) To UBound(pffFD.D_Hosei, 1)
            rFD.D_Hosei(i) = pffFD.D_Hosei(i)
        Next
        For i = LBound(pffFD.D_JHosei, 1) To UBound(pffFD.D_JHosei, 1)
            rFD.D_JHosei(i) = pffFD.D_JHosei(i)
        Next
        rFD.D_RDat = pffFD.D_RDat
        rFD.Fl_Bel = pffFD.D_Credit
        rFD.Fl_Int = pffFD.D_Credit
        rFD.Fl_IntS = pffFD.D_Credit
    End Sub
    ''' <summary>
    ''' Copies only the five motion fields of Vec; every other member of rFD keeps its value.
    ''' </summary>
    Public Sub FDfromffiAlloD(ByRef rFD As ObjVec, pAllo As ObjVec)
        rFD.Vec.Now = pAllo.Vec.Now
        rFD.Vec.Ang = pAllo.Vec.Ang
        rFD.Vec.Midd = pAllo.Vec.Midd
        rFD.Vec.Last = pAllo.Vec.Last
        rFD.Vec.LAng = pAllo.Vec.LAng
    End Sub
    ''' <summary>
    ''' Appends pDat to pArr, treating an empty first entry as an empty list. {""} becomes {pDat},
    ''' and {"a","b"} becomes {"a","b",pDat}. A longer array whose first entry is empty is cut back
    ''' to the single new element.
    ''' </summary>
    Public Sub sub_AbstractAdd(ByRef pArr() As String, pDat As Object)
        Dim tmin As Long = pArr.Length
        If pArr(0) = "" Then tmin = 0
        ReDim Preserve pArr(tmin)
        pArr(tmin) = pDat
    End Sub
    Private pr_SayuuI() As Integer
    Private pr_JougeI() As Integer
    Private pr_per() As persentArr
    Public pSpecby As Single
    ''' <summary>
    ''' Draws an index in proportion to the weights in pPts. pr_per holds running ranges: for
    ''' weights 2, 5, 3 the ed values are 2, 7 and 10, and the draw from rRnd is matched against
    ''' them.
    ''' </summary>
    Public Function ret_HairetunonakakaraIDKaesu(pPts() As Single) As Integer
        Dim tPts As Single
        Dim ReNo As Integer
        ReDim pr_per(UBound(pPts))
        For i = 0 To UBound(pPts)
            sKa(tPts, pPts(i))
        Next
        pr_per(0).ed = pPts(0)
        For i = 1 To UBound(pPts)
            With pr_per(i)
                .st = pr_per(i - 1).ed
                .ed = .st + pPts(i)
            End With
        Next
        Dim rnd As Single = rRnd(tPts, 0)
        For i = 0 To UBound(pPts)
            ' The first matching range wins, so a draw of 7, shared by indices 1 and 2, returns 1.
            ' A draw outside every range leaves ReNo at 0.
            If (pr_per(i).st <= rnd And rnd <= pr_per(i).ed) Then
                ReNo = i
                Exit For
            End If
        Next

        Return ReNo
    End Function
End Module
