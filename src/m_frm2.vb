''' <summary>
''' Builds a battle for the selected stage and supports it while it runs. Syutugeki copies each
''' deployed fleet and all its AssDMax unit slots into FD and UD, and records in UCoi0, FDst and
''' UDst where each fleet's and side's entries start. RetUitoFi, RetUDatatoFi and RetFsFntoFi later
''' read those ranges back to find a unit's fleet. CountIniShips and CountAllShips total ships per
''' fleet and side, and GetnPosAtoB moves a unit along its fleet's route in D_RDat. The rest are
''' box, corner and grid-cell helpers and routines that fill collision arrays.
''' </summary>
Module m_frm2

    'ユニットID データベースに対応している  |  ソートリスト sortに対応している
    Public C_D_Iji As Object = 0, C_D_Mae As Object = 1, C_D_Mae2 As Object = 2,
           C_D_Hidari As Object = 3, C_D_Migi As Object = 4, C_D_Usiro As Object = 5, C_D_Usiro2 As Object = 6,
           C_D_Tettai As Object = 7, C_D_Toppa As Object = 8

    Public bfBlo() As String, BunL As Single, BunN As Long                                                              'マップ分割エリアサイズ
    Public KoAr() As ColliOb                                                                                            '表示物一時保管配列
    Public ColiArA() As ColliOb2                                                                                        '表示物参照配列
    Public ColiArD() As ColliOb4                                                                                        '表示参照物配列
    Public B_MapArea As PosEn
    Structure JinBo       'イチユニットに対しての突撃矢印のデータ構造体
        Dim pts() As Integer
        Sub initiaalize()
            ReDim pts(2)    '3かどは常にこのユニットのパス番号
        End Sub
    End Structure
    Public JBo() As JinBo
    Public C_TimMax As Object = 200, C_TimMin As Object = 10, C_UKan As Object = 15
    Public AstStI As Long, MisStI As Long  '基地小惑星　稼働開始インデックス
    Public jData() As JinMst                                                            ' ユニットマスタ配列
    ''' <summary>
    ''' Three sort lists, indices 0 to 2.
    ''' </summary>
    Public SortJ(2) As JSortA

    ''' <summary>
    ''' The last index 0 holds ship totals at battle start (CountIniShips) and 1 the current totals
    ''' (CountAllShips); FlShips is keyed by side and A_FNo, so A_FNo must stay within 0 to 4.
    ''' </summary>
    Public FlSide(1, 1), FlShips(1, 4, 1)

    ''' <summary>
    ''' The sortie: builds the battle of GC.SelStage from the fleets deployed there and opens it (the hub's sortie button).
    ''' Each deployed fleet brings all its AssDMax slots, so a unit's place in its fleet is its formation slot. Side 0 comes first.
    ''' </summary>
    Public Sub Syutugeki()
        ' Each starts at -1 and is raised before use, so after a loop it holds the last filled
        ' index, not a count.
        Dim nF As Integer = -1, ui As Integer = -1, nU As Integer = -1
        Dim tFD(1, 4) As FleetData
        Dim al As UnitData
        MuStop()
        ReadAstD_Bef(GC.SelStage)
        For s = 0 To 1
            For k = 0 To 4
                ' The first pass only counts allotted slots (FID above -1), so FD, UCoi0 and UD
                ' can be sized once.
                If ffiAlloD(s, GC.SelStage).Dat(k).FID > -1 Then sKa(nF, 1)
            Next
        Next
        ' Every fleet gets AssDMax unit slots, filled or not: with 3 fleets and AssDMax 5, UD runs
        ' 0 to 14. UDi2 starts at full size and is cut down below.
        ReDim FD(nF), UCoi0(nF), UD((nF + 1) * AssDMax - 1), UDi2(UBound(UD))
        FD_Initialize(tFD)
        ' Reset so the second pass fills FD from 0 in the same side-then-slot order as the count.
        nF = -1
        For s = 0 To 1
            FDst(s).st = nF + 1
            UDst(s).st = ui + 1
            For k = 0 To 4
                al = ffiAlloD(s, GC.SelStage).Dat(k)
                If al.FID = -1 Then Continue For
                sKa(nF, 1)
                FD(nF) = tFD(s, k)
                Set_ffFDtoFD(ffiFD(s, al.FID), FD(nF))
                FD(nF).D_RDat.initialize()                                  '航路はffiFDと共有しない
                ' Example: side 0 fills FD 0 and 1, side 1 starts at FDst(1).st = 2, so its first
                ' fleet gets A_FNo 0.
                FD(nF).A_FNo = nF - FDst(s).st                              'その陣営の何番目の艦隊か
                UCoi0(nF).st = ui + 1
                ' cnt is the last offset, not a count: the fleet's units are UD(st) through UD(st
                ' + cnt), the range the lookup functions search.
                UCoi0(nF).cnt = AssDMax - 1
                For u = 0 To AssDMax - 1
                    sKa(ui, 1)
                    UD(ui).Initialize()
                    UnitDataCopy(UD(ui), ffiFD(s, al.FID).UD(u))
                    With UD(ui)
                        .A_Side = s : .A_FNo = FD(nF).A_FNo : .A_UNo = u
                        ' A_rFNo and A_rUNo index FD and UD directly, while A_FNo and A_UNo are
                        ' positions within the side and the fleet.
                        .A_rFNo = nF : .A_rUNo = ui
                        .D_Ships(1) = .D_Ships(0)
                        SetData_sDat(UD(ui))
                        .oVec.GID = .B_SID
                        ' The radius is the smaller of the ship graphic's width and height; slots
                        ' with no ships skip this.
                        If .D_Ships(0) > 0 Then .oVec.Vec.r = Get_AorB(GShip(s, .B_SID).Width, GShip(s, .B_SID).Height, "small")
                        FDfromffiAlloD(.oVec, al.oVec)
                        ' Later units are placed by JinSet relative to the fleet's first unit at
                        ' the allotted position and angle, so the first unit must be set up before
                        ' the rest.
                        If u > 0 Then JinSet(UD(UCoi0(nF).st).oVec.Vec, al.oVec.Vec.Now, .oVec.Vec, al.oVec.Vec.Ang, .oVec.Vec.Now, 1.5)
                        If s <> GC.PSide Then .A_Auto = 0.5                 'COM側は委任
                    End With
                Next
            Next
            ' As with UCoi0, cnt is the last offset; a side with no deployed fleet ends with cnt
            ' -1.
            FDst(s).cnt = nF - FDst(s).st
            UDst(s).cnt = ui - UDst(s).st
        Next
        For i = 0 To UBound(UD)
            ' Only units with ships enter UDi2, so empty formation slots stay out of UComi.
            If UD(i).D_Ships(0) > 0 Then sKa(nU, 1) : UDi2(nU) = i
        Next
        ' If no unit has ships, nU stays -1 and UDi2 becomes an empty array.
        ReDim Preserve UDi2(nU)
        ' Array assignment copies the reference, so UComi and UDi2 name the same array.
        UComi = UDi2

        m_frm1.pSpecby = 1
        f_20Battle.ResetFleetSpec()
        UDRndSyokika()
        With GC
            .TimCntInterval = 100
            .IntCnt = 0
            .Dfby = 1
            .BattleStart = .GTIME
            .BNowTime = .GTIME
            .B_ActPMax = ActPby * C_RangN
            .B_AttPMax = AttPby * C_RangN
            .B_DecPMax = DecPby * C_RangN
        End With
        VicFlg = -1

        f_10First.Visible = False
        f_20Show()
        f_22Show()
    End Sub

    ''' <summary>開戦時の隻数 FlSide(,0) FlShips(,,0)。f_39で減っていく隻数D_Ships(2)も開戦時から</summary>
    Public Sub CountIniShips()
        ' The start-of-battle totals are cleared before being summed again.
        For s = 0 To 1
            FlSide(s, 0) = 0
            For f = 0 To 4
                FlShips(s, f, 0) = 0
            Next
        Next
        For i = 0 To UBound(UD)
            With UD(i)
                .D_Ships(2) = .D_Ships(0)
                sKa(FlShips(.A_Side, .A_FNo, 0), .D_Ships(0))
                sKa(FlSide(.A_Side, 0), .D_Ships(0))
            End With
        Next
        ' Current totals are rebuilt right away, so both indices agree at battle start.
        CountAllShips()
    End Sub

    ''' <summary>現在の隻数。撃沈はsDatのplat1だけを減らすので、各ユニットのD_Ships(1)をここで合わせる</summary>
    Public Sub CountAllShips()
        For s = 0 To 1
            FlSide(s, 1) = 0
            For f = 0 To 4
                FlShips(s, f, 1) = 0
            Next
        Next
        For i = 0 To UBound(UD)
            With UD(i)
                ' D_Ships(1) is rebuilt as the sum of plat1 over sDat, e.g. 3, 0 and 2 give 5; a
                ' unit with no sDat entries gets 0.
                .D_Ships(1) = 0
                For Each sd As ShipsData In .sDat
                    sKa(.D_Ships(1), sd.plat1)
                Next
                sKa(FlShips(.A_Side, .A_FNo, 1), .D_Ships(1))
                sKa(FlSide(.A_Side, 1), .D_Ships(1))
            End With
        Next
    End Sub
    ''' <summary>
    ''' A full bar width paired with the value that fills it, for reBarWidth_Bef.
    ''' </summary>
    Structure W_Max
        Dim W As Integer, Max As Object
    End Structure
    ''' <summary>矩形内に座標があるか</summary>
    Public Function rPosInObj(pX As Single, pY As Single, pObj As Control, Optional frmFlg As Integer = 1) As Boolean
        Dim oX As Single, oY As Single
        ' A nonzero frmFlg measures against the control's Left and Top; 0 keeps the origin at 0,0
        ' for points already local to the control.
        Dim bl As Boolean = frmFlg
        If bl = True Then oX = pObj.Left : oY = pObj.Top
        rPosInObj = False
        ' Both edges count as inside: with Left 10 and Width 20, x from 10 to 30 passes.
        bl = pX >= oX And pX <= oX + pObj.Width
        If bl = True Then
            If pY >= oY And pY <= oY + pObj.Height Then rPosInObj = True
        End If
    End Function

    Public Sub f_2SubWindowOpenClose(Optional pFlg As Integer = 0)
        Dim bl As Boolean
        If pFlg = 0 Then
        End If
        If bl = False Or pFlg = 1 Then
        End If

        ' Both panes visible gives mode 0 and any other mix gives mode 1, so the two panes always
        ' change together.
        If f_20Battle.paVs.Visible = True And f_20Battle.paCom.Visible = True Then ' 左上ペイン　白と黒反転
            f_20Battle.PaComChange(0)
            f_20Battle.PaVSChange(0)
        Else
            f_20Battle.PaComChange(1)
            f_20Battle.PaVSChange(1)
        End If
    End Sub

    '(オーナーが進駐している惑星物件又は初期首都ID) このIDはUCoi0表示物配列のステータス
    Function RetUitoFi(pl As Integer) As Integer
        Dim i As Integer
        ' Finds the fleet whose range st to st + cnt holds UD index pl; with no match the loop
        ' runs out and the result is UBound(UCoi0) + 1.
        For i = 0 To UBound(UCoi0)
            If Not (pl < UCoi0(i).st OrElse pl > UCoi0(i).st + UCoi0(i).cnt) Then Exit For
        Next
        RetUitoFi = i
    End Function
    Function RetUDatatoFi(pUD As UnitData) As Integer
        Dim i As Integer
        For i = 0 To UBound(UCoi0)
            With UD(UCoi0(i).st)
                ' Matches on each fleet's first unit; with no match the result is UBound(UCoi0) +
                ' 1.
                If pUD.A_Side = .A_Side And pUD.A_FNo = .A_FNo Then Exit For
            End With
        Next
        RetUDatatoFi = i
    End Function
    ''' <summary>UCoi0のインデックスを検索 -1の時存在しない 相手の国の領地にワープしてる可能性がある</summary>
    Function RetFsFntoFi(pSide As Integer, pFn As Integer) As Integer
        Dim ind As Integer = -1, i As Integer
        For i = 0 To UBound(UCoi0)
            With UD(UCoi0(i).st)
                ' A_rFNo of the first unit is the fleet's FD and UCoi0 index as set in Syutugeki;
                ' -1 means no fleet matched.
                If .A_Side = pSide And .A_FNo = pFn Then ind = .A_rFNo : Exit For
            End With
        Next
        RetFsFntoFi = ind
    End Function
    '現在地=存在IDから次を(謎ID計算か)  存在IDから存在しない星まで-1されるか
    '連動関数 GetnAng  ChgOdr UnitMove 初期設定 移動命令 移動慣性 
    Sub GetnPosAtoB(pl As Integer, Optional pFi As Integer = -1)
        Dim rn As Integer, rs As Integer, i As Integer, k As Integer, vT As vXyz, d As Integer, nP As vXyz, mAng As Single
        If pFi = -1 Then pFi = RetUitoFi(pl)                                ' 表示物UCoi0の(首都も兼ねる)所属国の命令元にindex計算
        ' rs keeps the route index the unit is leaving.
        rs = UD(pl).oVec.Vec.nRID
        ' Step to the next route point; index 10 is handled below as the route's last point.
        sKa(UD(pl).oVec.Vec.nRID, 1) : rMinMax(UD(pl).oVec.Vec.nRID, 0, 10)
        rn = UD(pl).oVec.Vec.nRID
        With UD(pl)
            xy1_2toKyoriNomi(FD(pFi).D_RDat.Pos(rn), FD(pFi).D_RDat.Pos(10), d)
            ' If xy1_2toKyoriNomi puts this point under 50 from the last point, the unit goes
            ' straight to index 10.
            If d < 50 Then rn = 10
            ' Skips points under 50 from the one being left: from 3, if point 4 is 30 away it
            ' tries 5, and stops at 5 if that is 80 away.
            While rn <> 10
                xy1_2toKyoriNomi(FD(pFi).D_RDat.Pos(rn), FD(pFi).D_RDat.Pos(rs), d)
                If d < 50 Then
                    sKa(rn, 1)
                Else
                    Exit While
                End If
            End While
            UD(pl).oVec.Vec.nRID = rn
            ' vT is where JinSet places the fleet's first unit at this route point and heading.
            JinSet(UD(UCoi0(pFi).st).oVec.Vec, FD(pFi).D_RDat.Pos(rn), .oVec.Vec, FD(pFi).D_RDat.neAng(rn), vT, 1.5)
            ' The formation is turned 90 degrees from the route heading, passed through fPlMod
            ' with 360.
            mAng = fPlMod(FD(pFi).D_RDat.neAng(rn), 90, 360)
            i = .B_SID : k = .A_inID
            Kaiten_Pos2(SMst2(.A_Side, i).A_Pos(0), SMst2(.A_Side, i).A_Pos(k), mAng, nP, C_UKan)
            .oVec.Vec.nPos = fKaPos(nP, vT, 1)
            ' At the last point the target is kept in Last; otherwise GetnAng turns the unit
            ' toward nPos.
            If rn = 10 Then .oVec.Vec.Last = .oVec.Vec.nPos Else GetnAng(pl)
        End With
    End Sub
    Sub GetnAng(pl As Long)
        With UD(pl)
            xy1_2toAngleNomi_Pos(.oVec.Vec.Now, .oVec.Vec.nPos, .oVec.Vec.nAng)
            .oVec.Vec.mAng = .oVec.Vec.nAng
        End With
    End Sub


    '戻り値 pW * (pN / pW_Max)
    Function reBarWidth_Bef(pN As Object, pW_Max As W_Max) As Object
        reBarWidth_Bef = reBarWidth(pN, pW_Max.W, pW_Max.Max)
    End Function
    ' 戻り値 pW * (pN / pMax)
    Function reBarWidth(pN As Object, pW As Integer, pMax As Integer) As Object

        ' Example: pW 200, pN 30 and pMax 120 give 200 * 0.25 = 50.
        reBarWidth = pW * (pN / pMax)
    End Function
    ''' <summary>All従わない国が所有している時 True(反逆) UIDでは反逆時インデックス記録に使用しているので修正要</summary>
    Function ChkBitten(PAUID As String) As Boolean
        Dim i As Long, j As Integer
        ChkBitten = False
        ' An id that rAUIDtoAi maps to -1 returns False; otherwise True once A_Name(0) contains
        ' any BlackN entry.
        i = rAUIDtoAi(PAUID)
        If i > -1 Then
            For j = 0 To UBound(BlackN)
                If InStr(AMst(i).A_Name(0), BlackN(j)) Then ChkBitten = True : Exit For
            Next
        End If
    End Function

    Function GetLTWH(p0 As vXyz, p1 As vXyz) As PosEn
        ' Example: p0 (30, 10) and p1 (5, 40) give LT (5, 10) and WH (25, 30), in either corner
        ' order.
        GetLTWH.LT.x = Get_AorB(p0.x, p1.x, "small")
        GetLTWH.LT.y = Get_AorB(p0.y, p1.y, "small")
        GetLTWH.WH.x = Get_AorB(p0.x, p1.x, "big") - GetLTWH.LT.x
        GetLTWH.WH.y = Get_AorB(p0.y, p1.y, "big") - GetLTWH.LT.y
    End Function

    Function GetObjLTtoPos(Obj As Object) As vXyz
        GetObjLTtoPos.x = Obj.left : GetObjLTtoPos.y = Obj.top
    End Function

    Structure AnchorData
        Dim Pos As vXyz, img As Image
    End Structure

    Structure BombData
        Dim Pos As vXyz
        Dim BomID As Integer, AniID As Integer
    End Structure
    Structure BeamData
        Dim Pos As vXyz
        Dim Pos2 As vXyz
        Dim stUi As Integer, edUi As Integer, AniID As Integer, Side As Integer, Ui As Integer, Ang As Single, ene As Single, cnt As Integer
    End Structure
    '表示中　当たり判定表示物配列  rflg=1は使用・=0は未使用   uID表示物の固有ID  oIDは当たり判定用表示物の種類ID  
    Structure ColliOb
        Dim rflg As Boolean, oID As Integer, uID As Long
    End Structure
    Structure ColliOb2
        Dim bID As Integer, koID As Long
    End Structure
    Structure ColliOb4
        Dim rflg As Integer, uIDa As Long, uIDb As Long
    End Structure
    Structure ColliOb3_Hst
        Dim stI As Long, n As Long, Max As Long
    End Structure
    ''' <summary>マップでワープしてこっちに来る主要当たり判定なんで</summary>
    Sub Get_HakoID_4(pWH As PosEn, pBunL As Long, ByRef pHakoI() As Long)
        Dim w As Long, a() As vXyz, i As Integer
        w = System.Math.Sqrt(bfBlo.Length)                                        ' 1辺のエリア数  横分割数*縦分割数だから　3*3=9と　3=3
        ' The four corners, already held between dPos and (9999, 9999) by SetYosumi; pHakoI may
        ' have at most four entries.
        ReDim a(3) : SetYosumi(a, pWH)
        For i = 0 To UBound(pHakoI)
            ' A corner at 0 or at 10000 and beyond leaves its slot unchanged.
            If a(i).x > 0 And a(i).x < 10000 And a(i).y > 0 And a(i).y < 10000 Then
                ' Column plus row times w: with BunL 1000 and w 10, a corner at (2500, 3700) gives
                ' 2 + 3 * 10 = 32.
                pHakoI(i) = (a(i).x \ BunL) + (a(i).y \ BunL) * w
            End If
        Next
    End Sub
    Structure JSortA
        Dim Sort() As sArray
        Sub initiaalize(pn As Object)
            ReDim Sort(pn)
        End Sub
    End Structure

    Sub InitColiArA(ByVal pArr() As ColliOb2, ByVal pst As Long, ByVal ped As Long, Optional ByVal pSetN As Object = -1)
        Dim i As Long, a As ColliOb2
        a.bID = pSetN : a.koID = pSetN
        ' pArr is ByVal but arrays are references, so the caller's entries are overwritten; the
        ' range is clamped to the bounds and pst above ped writes nothing.
        If pst < LBound(pArr) Then pst = LBound(pArr)
        If ped > UBound(pArr) Then ped = UBound(pArr)
        For i = pst To ped
            pArr(i) = a
        Next
    End Sub

    Sub InitArrHst(ByVal pArr() As ColliOb3_Hst, ByVal pst As Long, ByVal ped As Long, Optional ByVal pSetN As Object = -1)
        ' Same pattern as InitColiArA: every field from pst to ped gets pSetN.
        Dim i As Long, a As ColliOb3_Hst
        a.stI = pSetN : a.n = pSetN : a.Max = pSetN
        If pst < LBound(pArr) Then pst = LBound(pArr)
        If ped > UBound(pArr) Then ped = UBound(pArr)
        For i = pst To ped
            pArr(i) = a
        Next
    End Sub

    Sub InitColiArC(ByVal pArr() As ColliOb4, ByVal pst As Long, ByVal ped As Long, Optional ByVal pSetN As Object = -1)
        ' Same pattern as InitColiArA, including the rflg flag.
        Dim i As Long, a As ColliOb4
        a.rflg = pSetN : a.uIDa = pSetN : a.uIDb = pSetN
        If pst < LBound(pArr) Then pst = LBound(pArr)
        If ped > UBound(pArr) Then ped = UBound(pArr)
        For i = pst To ped
            pArr(i) = a
        Next
    End Sub

    Sub SetKoAr(ByRef pKoAr() As ColliOb, ByVal pCnt As Long, ByRef pn As Long, ByVal poID As Integer, Optional ByVal pFlg As Boolean = True)
        Dim j As Long
        ' Writes pCnt + 1 entries from pn with uID 0 to pCnt and leaves pn just past them: pn 5
        ' and pCnt 2 fill KoAr(5) to KoAr(7) and return 8.
        For j = 0 To pCnt
            With KoAr(pn)
                .rflg = pFlg : .oID = poID : .uID = j
            End With
            sKa(pn, 1)
        Next
    End Sub

    Sub Set_LTWH(ByRef pWH As PosEn, pNow As vXyz, pr As Single)
        Dim rEnPos As vXyz
        ' Example: pNow (100, 50) and pr 10 give LT (90, 40) and WH (20, 20), a square centred on
        ' pNow.
        rEnPos.x = pr : rEnPos.y = pr
        pWH.Ce = pNow
        pWH.LT = fKaPos(pNow, rEnPos, -1)
        pWH.WH = fJoPos(rEnPos, 2)
    End Sub
    Sub SetYosumi(ByRef p4() As vXyz, pWH As PosEn)
        Dim RdPos As vXyz, i As Integer, j As Integer, Pos As vXyz
        ' p4 needs four entries: top left, top right, bottom left, bottom right, so LT (90, 40)
        ' and WH (20, 20) give (90, 40), (110, 40), (90, 60), (110, 60).
        For i = 0 To UBound(p4)
            p4(i) = pWH.LT
        Next
        sKaPos(p4(3), pWH.WH, 1)
        p4(1).x = p4(3).x
        p4(2).y = p4(3).y
        Pos = dPos
        RdPos.x = 9999 : RdPos.y = 9999
        For j = 0 To UBound(p4) : EnAreaInPos(p4(j), Pos, RdPos) : Next

    End Sub

    Sub EnAreaInPos(ByRef pPos As vXyz, LTP As vXyz, RDP As vXyz)

        ' Each axis is clamped on its own; if LTP lies past RDP, RDP wins because its checks run
        ' last.
        If pPos.x < LTP.x Then pPos.x = LTP.x
        If pPos.y < LTP.y Then pPos.y = LTP.y
        If pPos.x > RDP.x Then pPos.x = RDP.x
        If pPos.y > RDP.y Then pPos.y = RDP.y
    End Sub


    Structure MissileData
        Dim MiID As Integer
        Dim AniID As Integer
        Dim Side As Integer
        Dim Ui As Integer
        Dim Att As Integer
        Dim cnt As Integer
        Dim oVec As ObjVec
    End Structure
    Structure persentArr
        Dim st As Single, ed As Single
    End Structure
End Module
