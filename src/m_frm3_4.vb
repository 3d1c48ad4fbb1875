''' <summary>
''' Holds the shared victory flag and item-gain settings, and formats item and clock text.
''' Set49_GetnoAtai stores display options into the p49_ fields, Get_GoukeiBCnt totals one of GC's
''' count collections, and Pub_GCTIME_DateADD moves the game clock by days. GetIconInfo_IcD and
''' GetLosName build label strings for an icon from its master data.
''' </summary>
Module m_frm3_4
    Structure IcYPer
        Dim a_st As Integer, a_ed As Integer, InPer As Single, perSt As Single, perEd As Single
    End Structure
    Structure GetItemData
        Dim I_ID As Integer, A_ID As Long, C_Num As Long
        Dim Icon As iConData
        Dim vec As VectorD, by As Single, img As Image
    End Structure
    Public f_4EnFlg As Boolean, f_49EnFlg As Integer
    Public p49_GetN As Integer, p49_DispN As Integer, p49_GetFlg As Integer, p49_Get124 As String, p49_Get3_12345 As String, p49_Get3Etc As String, p49_GetAll As Integer
    Public FlPos(5) As vXyz, FlP(4, 4) As Integer

    ''' <summary>
    ''' Syutugeki sets this to -1 when a battle opens.
    ''' </summary>
    Public VicFlg As Integer
    Public preGItem() As GetItemData, GetItem() As GetItemData, GetID() As Object, GetI As Integer, G_Money As Long, G_MEP As Long
    Function Get_GoukeiBCnt(Optional pflg As Integer = 0) As Long
        Dim o, gs
        ' pflg 1 totals GC.A_GBCnt instead of GC.A_BCnt, each element added to a result starting
        ' at 0.
        o = GC.A_BCnt : If pflg = 1 Then o = GC.A_GBCnt
        For Each gs In o
            sKa(Get_GoukeiBCnt, gs)
        Next
    End Function
    '124_0110001000_0000000100=1:1,2,4
    '3__0~10=AtbMstBui 11~=BK.AI
    Sub Set49_GetnoAtai(pN As Integer, Optional pDispN As Integer = 0, Optional pflg As Integer = 0, Optional p124 As String = "111", Optional p3_12345 As String = "11111",
                        Optional p3_Etc As String = "")

        p49_GetN = pN : p49_DispN = pDispN : p49_GetFlg = pflg : p49_Get124 = p124 : p49_Get3_12345 = p3_12345 : p49_Get3Etc = p3_Etc
        ' The inverse of the flag: pflg 0 gives 1, pflg 1 gives 0.
        p49_GetAll = 1 - pflg
    End Sub

    ''' <summary>換金率は後付け</summary>
    Function GetIconInfo_IcD(pIcData As iConData, Optional pI As Integer = 0) As String

        Dim st As String = "", n As String, Atb As String, BName As String, ExP As String, ych As String, eqSou As String, Hanbai As String
        n = reIcName_IcD(pIcData, 2) 'C_Fit=B_SID / B_IM.A_inID Eq=Icon.B_IM.B_Eq.Syu(足or翼)
        Atb = AtbMst(pIcData.C_Atb).iAtbName
        BName = reBuiName(pIcData.C_Fit, 0)
        ExP = RetStr(ReConma(pIcData.D_InExp, "", 0), 6, " ")
        ych = retIcYSyuName_IcD(pIcData, 0)
        eqSou = reSoutyakuKaBui(pIcData.B_IM.B_Eq)
        Hanbai = ReConma(retBaikyakuGaku_IcD(pIcData), "", 0) & "万" & rMoneyTani(GC.PSide, "", 0)

        ' pI 0 gives the name alone; pI 1 adds a break, the attribute in 【】, the BuiName and
        ' another break; any other pI returns the start value.
        Select Case pI
            Case 0 : stKa(st, n)
            Case 1 : stKa(st, n & NL(1) & "【" & Atb & "】　" & BName & NL(1))
        End Select

        GetIconInfo_IcD = st
    End Function
    Sub Pub_GCTIME_DateADD(pN As Integer)
        ' The date is BNowTime plus pN days with the day unpadded; the time comes from the system
        ' clock, not BNowTime.
        GC.GTIME = Format(DateAdd("d", pN, GC.BNowTime), "yyyy/MM/d") & " " & Format(Now, "HH:mm:ss")
    End Sub

    Function GetLosName(pIconD As iConData, Optional pflg As Integer = 0) As String
        Dim st As String = ""
        Dim n As String, Atb As String, BName As String

        n = ""

        Dim a As String, lv() As String, Hanbai As String
        a = pIconD.B_IM.A_Name : ReDim lv(1)
        lv(0) = pIconD.C_Lv(0)
        lv(1) = pIconD.C_Lv(1)
        Hanbai = retBaikyakuGaku_IcD(pIconD) * 10000
        Atb = AtbMst(pIconD.C_Atb).Name
        BName = reBuiName(pIconD.C_Fit, 0)
        ' Any other A_SyuID returns an empty label; with pflg 0, kinds 3, 5, 8, 10 and 17 to 21
        ' put a break after the name.
        Select Case CInt(pIconD.B_IM.A_SyuID)
            Case 1 : stKa(n, pIconD.B_IM.A_Name) : stKa(n, "[" & SCW(pIconD.C_Lv(0)) & "]")
            Case 3 : stKa(n, pIconD.B_IM.A_Name) : If pflg = 0 Then stKa(n, NL(1))
                ' A C_Lv(0) of 0 adds nothing after the name.
                If pIconD.C_Lv(0) > 0 Then stKa(n, "昇進" & fAbs(pIconD.C_Lv(0)))
                If pIconD.C_Lv(0) < 0 Then stKa(n, "降格" & fAbs(pIconD.C_Lv(0)))
            Case 5 : stKa(n, pIconD.B_IM.A_Name) : If pflg = 0 Then stKa(n, NL(1))
                ' The sale amount is scaled by 10000 before GetYosan formats it.
                stKa(n, GetYosan(retBaikyakuGaku_IcD(pIconD) * 10000, "億", "", True))
            Case 8 : stKa(n, pIconD.B_IM.A_Name) : If pflg = 0 Then stKa(n, NL(1))
                stKa(n, "【" & AtbMst(pIconD.C_Atb).Name & "】")
            Case 10 : stKa(n, pIconD.B_IM.A_Name) : If pflg = 0 Then stKa(n, NL(1))
                stKa(n, reBuiName(pIconD.C_Fit, 0))
            Case 15 : stKa(n, pIconD.B_IM.A_Name) : stKa(n, "[" & SCW(pIconD.C_Lv(0)) & "]") ' 1/20
            Case 17, 18, 19, 20, 21 : stKa(n, pIconD.B_IM.A_Name) : If pflg = 0 Then stKa(n, NL(1))
                stKa(n, SCW(pIconD.C_Lv(0)) & "/" & SCW(pIconD.C_Lv(1)))
        End Select
        st = n
        GetLosName = st
    End Function


End Module
