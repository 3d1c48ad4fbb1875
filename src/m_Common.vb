''' <summary>
''' Holds the game-wide constants, shared color tables and configuration structures, plus helpers
''' that build display text for sides, ranks, posts, fleets, ability bonuses, icons, calendar years
''' and large money amounts, and small 2D position and rectangle routines. The text helpers read the
''' master tables in m_Data (AMst, RMst, IcDat, AtbMst) and chain into each other; for example
''' reIcName_IcD calls reAbiName_2NouIc_IcD, which calls reAbiName. Shared state lives in public
''' fields such as GC, zPMode and the color arrays, which stay empty until their init subs or
''' GConfig.Initialize run, so those calls must come before any reader such as Ret_FLN. Id lookups
''' turn string ids into array indices, with -1 meaning not found, and callers test for -1 before
''' indexing.
''' </summary>
Module m_Common
    Public Const C_madowakuW As Integer = 16
    Public Const C_madowakuH As Integer = 39

    Public Const C_LotoKiMin As Integer = 50
    Public Const C_LotoKiMax As Integer = 300
    Public Const C_MaxCre As Integer = 99999999
    Public EdiMode As Integer

    Public Const C_ShipMin As Integer = 10
    Public Const C_HeiMin As Integer = 100
    Public Const C_HCost As Integer = 500000
    Public Const C_MinHei As Integer = 50000
    Public Const C_MaxHei As Integer = 100000000
    Public Const C_MEPMin As Integer = 10

    Public Const C_MapWH As Integer = 10000
    Public Const C_VirLineN As Integer = 10
    Public Const RSi As Integer = 0
    Public Const RCi As Integer = 5
    Public Const REi As Integer = 10
    Public Const AssMax As Integer = 5

    ''' <summary>
    ''' The six post numbers 0 to 5 match the pFoNo cases that retOfName and retOfName_2 accept.
    ''' </summary>
    Public Const C_FCom As Integer = 0
    Public Const C_FVCom1 As Integer = 1
    Public Const C_FVCom2 As Integer = 2
    Public Const C_FBrain As Integer = 3
    Public Const C_FStaff1 As Integer = 4
    Public Const C_FStaff2 As Integer = 5
    Public Const FlMax As Integer = 4
    Public Const FlMax2 As Integer = 17
    Public Const AbiMax As Integer = 5
    ''' <summary>
    ''' Ability indices 0 to 5, in the same order as reAbiName's cases and the slots of AbiColor
    ''' filled by AbiColorInit.
    ''' </summary>
    Public Const C_Com As Integer = 0
    Public Const C_Man As Integer = 1
    Public Const C_Int As Integer = 2
    Public Const C_Mob As Integer = 3
    Public Const C_Att As Integer = 4
    Public Const C_Def As Integer = 5
    Public Const UnitMax As Integer = 9
    Public Const EqMax As Integer = 5
    Public Const BuiMax As Integer = 5
    Public Const C_ShipsMax As Integer = 15000
    Public Const C_KousekiMax As Integer = 100000
    ''' <summary>
    ''' Multiplied by C_Rang_1 to form C_RangN further down: 2.9 * 100 = 290.
    ''' </summary>
    Public Const JustRange As Double = 2.9
    Public Const C_Rang_1 As Integer = 100
    ''' <summary>
    ''' Indices into ranColor, set by ranColorInit.
    ''' </summary>
    Public Const C_RanL As Integer = 0
    Public Const C_RanM As Integer = 1
    Public Const C_RanS As Integer = 2
    Public Const C_FroA As Integer = 45
    Public Const C_SideA As Integer = 135


    Public Const C_GAdmiral As Integer = 0
    Public Const C_HAdmiral As Integer = 1
    Public Const C_AAdmiral As Integer = 2
    Public Const C_RAdmiral As Integer = 4
    Public Const C_Major As Integer = 8
    Public Const C_Corporal As Integer = 15
    Public Const C_Troops As Integer = 16
    Public Const C_HArN As Integer = 6

    Public Const C_Kansyu As Integer = 5
    Public Const C_TypeB As Integer = 0
    Public Const C_TypeH As Integer = 1
    Public Const C_TypeC As Integer = 2
    Public Const C_TypeD As Integer = 3
    Public Const C_TypeA As Integer = 4
    Public Const C_TypeG As Integer = 5

    Public Const C_KansyuMax As Integer = 180

    Public Const C_FAJMax As Integer = 10
    Public Const C_YAJMax As Integer = 100
    Public Const C_FAddTMax As Integer = 5
    Public Const C_YAddTMax As Integer = 999

    Public MePath As String
    Public zPMode As Integer

    ''' <summary>
    ''' Values of zPMode; GetMode turns each into a label, and GetFlg_PMode is true for C_mDebug,
    ''' C_mDPlay and anything higher.
    ''' </summary>
    Public Const C_mMuryou As Integer = 0
    Public Const C_mYuuryou As Integer = 1
    Public Const C_mDebug As Integer = 2
    Public Const C_mDPlay As Integer = 3

    Public Const C_MoveNomal As Integer = 1
    Public Const C_MovePara As Integer = 0
    Public Const ActPby As Double = 1.1
    Public Const C_Bsby As Double = 0.15
    Public winSa As vXyz
    Public fmsgIni As vXyz
    Public Const C_MuryouStageMax As Integer = 4
    Public Const C_HPAddress = "http://homepage.example/game/"

    Public dPos As vXyz
    Public GC As GConfig
    ''' <summary>
    ''' Pairs three integer ids with a VectorD record; nothing in this module reads it.
    ''' </summary>
    Public Structure ObjVec
        Public FlagID As Integer
        Public GID As Integer
        Public oID As Integer
        Public Vec As VectorD
    End Structure
    ''' <summary>
    ''' Of these fields this module reads only Now and r (Sub_VecInArea) and relPos (JinSet and
    ''' JinSet0).
    ''' </summary>
    Public Structure VectorD
        Public Now As vXyz
        Public Ang As Single
        Public nAng As Single
        Public mAng As Single
        Public nRID As Integer
        Public nPos As vXyz
        Public Accel As Single
        Public Speed As Single
        Public MaxSpeed As Single
        Public d As vXyz
        Public r As Single
        Public Gr As Single
        Public Dsipr As Single
        Public mNow As vXyz

        Public Start As vXyz
        Public Midd As vXyz
        Public MidAng As Single
        Public Last As vXyz
        Public LAng As Single

        Public relPos As vXyz
        Public roPos As vXyz
        Public Mass As Long

        Public Solid0 As Long
        Public Solid1 As Long
        Public grby As Single
        Public Gr_AniN As Single
    End Structure
    Public Structure byNum
        ''' <summary>
        ''' The three arrays are Nothing until Initialize runs.
        ''' </summary>
        Public fby() As Single
        Public sby() As Single
        Public oby() As Single
        Public Sub Initialize()
            ' Gives each array four elements, indices 0 to 3.
            ReDim fby(3)
            ReDim sby(3)
            ReDim oby(3)
        End Sub
    End Structure
    Public Structure byNum0
        Public fby As Single
        Public sby As Single
        Public oby As Single
    End Structure
    ''' <summary>
    ''' SetClDr fills Pos and tim from a mouse event, ClearDr resets Pos only, and CopycDrugArr
    ''' copies all three fields.
    ''' </summary>
    Public Structure cDrug
        Public Pos As vXyz
        Public tim As Integer
        Public Flg As Integer
    End Structure
    Public Const ap_Add As Integer = 4
    Public Structure AngBe
        Public ang As Single
        Public bey As Single
    End Structure
    ''' <summary>
    ''' The array members stay Nothing until Initialize (and Initialize2 for tFlg) is called on the
    ''' instance, such as the shared GC field.
    ''' </summary>
    Public Structure GConfig
        Public LBInTime As DateTime
        Public LBCnt As Integer
        Public st10Clear() As Integer
        ''' <summary>
        ''' Sizes every array member except tFlg: A_Heiin and st10Clear and muSel get 2 slots,
        ''' A_BCnt and A_GBCnt get 20, f10_Info gets 4. Ret_FLN loops over A_BCnt, so this must run
        ''' first.
        ''' </summary>
        Public Sub Initialize()
            ReDim A_Heiin(1)
            ReDim A_BCnt(19)
            ReDim A_GBCnt(19)
            ReDim f10_Info(3)
            ReDim st10Clear(1)
            ReDim muSel(1)
        End Sub
        Public LotoGaku As Object
        Public KouAnnai As Object
        Public LotTike As Object
        Public Help As Boolean
        Public A_BattleCnt As Long
        Public A_TettaiCnt As Long
        Public A_BCnt() As Long
        Public A_GBCnt() As Long
        Public GTIME As DateTime
        Public BGMflg As Integer
        Public SEflg As Integer
        Public BattleStart As DateTime
        Public BNowTime As DateTime
        Public IntCnt As Integer
        Public TimCntInterval As Integer
        Public PCUID As String

        Public PSide As Integer
        Public StageFlg As Integer
        Public SelStage As Integer
        Public PassC As String
        Public CurPath As String
        Public MacinName As String
        Public f10_Info() As Boolean
        Public Dfby As Single

        Public FoID As Integer

        Public DGen As vXyz
        Public DAng As Single
        Public BCGen As vXyz

        Public fby As Single
        Public sby As Single
        Public TimerInterval As Integer
        Public muSel() As String
        Public muNow As String
        Public A_Yosan As Long
        Public A_MEP As Long
        Public A_Heiin() As Long
        Public A_MapInfo As Integer
        Public A_PinVS As Integer
        Public A_PinCom As Integer
        Public A_ChaseUID As Long
        Public B_ActPMax As Integer
        Public B_AttPMax As Integer
        Public B_DecPMax As Integer
        ''' <summary>
        ''' Sized separately because its length comes from the caller: tFlg gets pN + 1 elements,
        ''' indices 0 to pN.
        ''' </summary>
        Public Sub Initialize2(pN)
            ReDim tFlg(pN)
        End Sub
        Public tFlg() As Integer
    End Structure
    ''' <summary>
    ''' Each value is the previous plus one, so tuNo0 through tuNo9 run 0 to 9, and shifting tuNo0
    ''' moves the whole chain.
    ''' </summary>
    Public Const tuNo0 As Integer = 0
    Public Const tuNo1 As Integer = tuNo0 + 1
    Public Const tuNo2 As Integer = tuNo1 + 1
    Public Const tuNo3 As Integer = tuNo2 + 1
    Public Const tuNo4 As Integer = tuNo3 + 1
    Public Const tuNo5 As Integer = tuNo4 + 1
    Public Const tuNo6 As Integer = tuNo5 + 1
    Public Const tuNo7 As Integer = tuNo6 + 1
    Public Const tuNo8 As Integer = tuNo7 + 1
    Public Const tuNo9 As Integer = tuNo8 + 1

    Public SelSide As Integer
    Public SelFoi As Integer
    Public AColor() As Color
    ''' <summary>
    ''' Indices into AColor; AColorInit sizes the array to AC_Salmon, so AC_Salmon must stay the
    ''' highest index.
    ''' </summary>
    Public Const AC_Pink As Integer = 0
    Public Const AC_Blue As Integer = 1
    Public Const AC_WhiteSmoke As Integer = 2
    Public Const AC_Salmon As Integer = 3
    Public Sub AColorInit()
        ' ReDim with the top index gives four slots, 0 to 3.
        ReDim AColor(AC_Salmon)
        AColor(AC_Pink) = Color.MistyRose
        AColor(AC_Blue) = Color.PaleTurquoise
        AColor(AC_WhiteSmoke) = Color.WhiteSmoke
        AColor(AC_Salmon) = Color.Salmon
    End Sub
    Public BlackN() As String
    Public Sub BlackNInit()
        ' Replaces any earlier contents with a single-entry list.
        ReDim BlackN(0)
        BlackN(0) = "ゲストユーザー"
    End Sub
    Public Const vbPink = 8421631
    Public Const vbWPink = 12632319
    Public Const vbOrange = 33023&
    Public Const vbLiteOrange = 8438015
    Public Const vbWOrange = 12640511
    Public Const vbLiteYellow = 8454143
    Public Const vbWYellow = 12648447
    Public Const vbLiteBlue = 16761024
    Public Const vbFlBlue = 15658624
    Public Const vbFlLiteBlue = 16777168
    Public Const vbLiteBlue1 = 16744576
    Public Const vbLiteGreen = 8454016
    Public Const vbLiteGreen2 = 12648384
    Public Const vbDarkGreen = 49152&
    Public Const vbWMagenta = 16761087
    Public Const vbLiteMagenta = 16744703
    Public Const vbDarkGray = 4210752
    Public Const vbGray = 8421504
    Public Const vbLiteGray = 14737632
    Public Const vbWWhiteGray = 16316664
    Public Const vbWhite = 16777215

    Public Const Rim_AdN = 8
    Public Const C_FPas = ""
    Public Const C_YPas = "YOUR_PASSWORD"
    Public Sub AbiColorInit()
        ' Writes into the fixed-size arrays declared below; module arrays exist before this runs,
        ' whatever their order in the text.
        AbiColor(C_Com) = Color.LimeGreen
        AbiColor(C_Man) = Color.Orange
        AbiColor(C_Int) = Color.Magenta
        AbiColor(C_Mob) = Color.Yellow
        AbiColor(C_Att) = Color.Red
        AbiColor(C_Def) = Color.Blue

        AbiColor2(0) = Color.GreenYellow
        AbiColor2(1) = Color.Gold
        AbiColor2(2) = Color.Violet
        AbiColor2(3) = Color.LemonChiffon
        AbiColor2(4) = Color.MistyRose
        AbiColor2(5) = Color.PaleTurquoise
    End Sub
    ''' <summary>
    ''' Indexed by C_Com to C_Def; holds empty colors until AbiColorInit runs.
    ''' </summary>
    Public AbiColor(5) As Color
    Public AbiColor2(5) As Color
    Public Sub JColorInit()
        JColor(0, 0) = Color.Red
        JColor(0, 1) = Color.Pink

        JColor(1, 0) = Color.Blue
        JColor(1, 1) = Color.PaleTurquoise

        JColor(2, 0) = Color.LimeGreen
        JColor(2, 1) = Color.GreenYellow
    End Sub
    ''' <summary>
    ''' First index 0 to 2, second index 0 or 1; each row pairs a strong color with a pale one.
    ''' </summary>
    Public JColor(2, 1) As Color
    Public Sub beColorInit()
        beColor(0, 0) = Color.Aquamarine
        beColor(0, 1) = Color.AliceBlue

        beColor(1, 0) = Color.Yellow
        beColor(1, 1) = Color.LightYellow
    End Sub
    ''' <summary>
    ''' Two rows of strong and pale color pairs, filled by beColorInit.
    ''' </summary>
    Public beColor(1, 1) As Color
    Public Sub ranColorInit()
        ranColor(C_RanL) = Color.Aquamarine
        ranColor(C_RanM) = Color.Orange
        ranColor(C_RanS) = Color.Red
    End Sub
    ''' <summary>
    ''' Indexed by C_RanL, C_RanM and C_RanS.
    ''' </summary>
    Public ranColor(2) As Color
    Public Sub FlPropInit()
        ' Fills both rows of FlProp, first index 0 or 1 and second index 0 to 5; only lColor is
        ' set.
        FlProp(0, 0).lColor = Color.Red
        FlProp(0, 1).lColor = Color.Pink
        FlProp(0, 2).lColor = Color.Orange
        FlProp(0, 3).lColor = Color.LemonChiffon
        FlProp(0, 4).lColor = Color.Yellow
        FlProp(0, 5).lColor = Color.DimGray

        FlProp(1, 0).lColor = Color.Blue
        FlProp(1, 1).lColor = Color.PaleTurquoise

        FlProp(1, 2).lColor = Color.LimeGreen
        FlProp(1, 3).lColor = Color.GreenYellow
        FlProp(1, 4).lColor = Color.Magenta
        FlProp(1, 5).lColor = Color.DimGray
    End Sub
    Public FlProp(1, 5) As FlProperty
    Public Structure FlProperty
        Dim lColor As Color
    End Structure
    ''' <summary>
    ''' Side codes used throughout: RetSide maps 0, 1 and 2 to its three names, and rMoneyTani
    ''' treats only C_Doumei specially.
    ''' </summary>
    Public C_BookN As Integer = 3
    Public C_Teikoku As Integer = 0
    Public C_Doumei As Integer = 1
    Public C_Ryouhou As Integer = 2
    Public pub_SelAUID(1) As String
    Public SelFi(1) As Integer
    Public f11Selfi(1) As Integer

    ''' <summary>
    ''' Declared without a type and computed once at module start: 2.9 * 100 = 290.
    ''' </summary>
    Public C_RangN = JustRange * C_Rang_1

    Public AJMax(1) As Integer
    Public AddTMax(1) As Integer
    Public AttPby = 5
    Public DecPby = 100
    Public NAMstStartN As Long = 0
    Public FlHiyou(1, 3)
    Public HeiHiyou(1, 3)
    Public AdHiyou(1, 3)

    Public Structure PosRout
        '位置情報
        Dim Pos() As vXyz '位置
        Dim neAng() As Single '角度
        Sub initialize()
            ' Eleven slots each, indices 0 to 10.
            ReDim Pos(10)
            ReDim neAng(10)
        End Sub
    End Structure
    Public Structure PosEn
        Dim LT As vXyz '左上座標
        Dim WH As vXyz '幅高さ
        Dim Ce As vXyz '中心座標
    End Structure

    Public Sub AllExit()
        ' The save and the music stop come first, because Application.Exit ends the message loop.
        m_Data.SaveCoTxt()
        m_Music.MuStop()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' pArr needs at least two slots; slot 0 gets the C_Teikoku unit and slot 1 the C_Doumei unit.
    ''' </summary>
    Public Sub GetTuuKaTani(pArr() As String)
        pArr(0) = rMoneyTani(C_Teikoku)
        pArr(1) = rMoneyTani(C_Doumei)
    End Sub

    ''' <summary>
    ''' Short code by default: any side other than C_Doumei gives "RM", C_Doumei gives "UC"; pFlg 1
    ''' switches to the long names. pSoe is appended in every case.
    ''' </summary>
    Public Function rMoneyTani(Optional pSide As Integer = 0, Optional pSoe As String = "", Optional pFlg As Integer = 0) As String
        Dim ret As String = "RM"
        If pSide = C_Doumei Then ret = "UC"
        Select Case pFlg
            Case 1
                ret = "帝国マルク"
                If pSide = 1 Then ret = "同盟通貨"
        End Select
        Return ret & pSoe
    End Function

    Public Function RetSide(Optional pSide As Integer = 0, Optional pSoe As String = "") As String
        ' Side 0 and any unknown value give "帝国", 1 gives "同盟", 2 gives "宇宙", then pSoe is
        ' appended.
        Dim ret As String = "帝国"
        If pSide = C_Doumei Then ret = "同盟"
        If pSide = C_Ryouhou Then ret = "宇宙"
        Return ret & pSoe
    End Function

    Public Function retGender(Optional pID As Integer = 0, Optional pSoe As String = "") As String
        Dim ret As String = "男"
        ' Only 1 selects the second label; every other value gives the first.
        If pID = 1 Then ret = "女"
        Return ret & pSoe
    End Function

    ''' <summary>
    ''' Each name is three characters, and Left cuts it to pflg characters, so the default 2 gives
    ''' the two-character short form and 1 gives one character. An index outside 0 to 5 returns an
    ''' empty string.
    ''' </summary>
    Public Function reAbiName(pNo As Integer, Optional pflg As Integer = 2) As String
        Dim ret As String = ""
        Select Case pNo
            Case 0
                ret = "統率力"
            Case 1
                ret = "運営力"
            Case 2
                ret = "情報力"
            Case 3
                ret = "機動力"
            Case 4
                ret = "攻撃力"
            Case 5
                ret = "防御力"
            Case Else
                ret = ""
        End Select
        Return Left(ret, pflg)
    End Function

    Public Function retOfName(pFoNo As Integer, Optional pSub As Integer = 0) As String
        Dim ret As String
        ' Posts 1 and 2 share a name and differ only by the "第１" or "第２" prefix, added only when
        ' pSub is 0; posts 4 and 5 share a name with no number.
        Select Case pFoNo
            Case 0
                ret = "司令官"
            Case 1
                ret = "副司令官"
                If pSub = 0 Then ret = "第１" & ret
            Case 2
                ret = "副司令官"
                If pSub = 0 Then ret = "第２" & ret
            Case 3
                ret = "参謀長"
            Case 4, 5
                ret = "幕僚"
            Case Else
                ret = ""
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Builds the post name from three parts and lets pSub choose the layout: 0 gives the bare
    ''' name, 1 adds the ordinal part, 2 also pads the name through m_Utility.RetStrL and appends
    ''' the staff number and pUsiro.
    ''' </summary>
    Public Function retOfName_2(pFoNo As Integer, Optional pSub As Integer = 0, Optional pUsiro As String = "") As String
        Dim sName, sNo, sNum As String
        Dim ret As String = ""
        sName = ""
        sNo = ""
        sNum = ""
        Select Case pFoNo
            Case 0
                sName = "司令官"
            Case 1
                sName = "副司令官"
                If pSub = 0 Then sNo = "第１"
            Case 2
                sName = "副司令官"
                If pSub = 0 Then sNo = "第２"
            Case 3
                sName = "参謀長"
            Case 4, 5
                sName = "幕僚"
                ' Posts 4 and 5 become staff numbers 1 and 2.
                sNum = CStr(pFoNo - 4 + 1)
            Case Else
                sName = ""
        End Select
        Select Case pSub
            Case 0
                ret = sName
            Case 1
                ret = sNo & sName
            Case 2
                ret = sNo & m_Utility.RetStrL(sName, 1, " ") & sNum & pUsiro
        End Select
        Return ret
    End Function

    Public Function retFNoName(pFlNo As Integer, Optional pStr As String = "艦隊") As String
        ' pFlNo is zero-based, so 0 prints as fleet 1 after conversion by m_Utility.SCW.
        Return "第" & m_Utility.SCW(pFlNo + 1) & pStr
    End Function

    Public Function retSideFnoName(pSide As Integer, pFNo As Integer, Optional pflg As Integer = 0) As String
        Dim fName As String
        Dim ret As String = ""
        Dim sSide As String = RetSide(pSide, "軍")
        fName = retFNoName(pFNo)
        ' pflg 0 gives side plus full fleet name, 1 the fleet name alone, 2 side plus a plain
        ' number without the suffix; any other flag returns an empty string.
        Select Case pflg
            Case 0
                ret = sSide & fName
            Case 1
                ret = fName
            Case 2
                ret = sSide & " 第" & CStr(pFNo + 1)
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Resolves the id to an AMst index first; an empty or unknown id returns pKara instead of a
    ''' name.
    ''' </summary>
    Public Function retName_AUID(pAUID As String, Optional pflg As Integer = 1, Optional pKara As String = "") As String
        Dim ai As Long
        Dim ret As String = pKara
        ai = rAUIDtoAi(pAUID)
        If ai <> -1 Then ret = retName_Ai(CStr(ai), pflg)
        Return ret
    End Function

    ''' <summary>
    ''' Takes the index as text and returns an empty string for "-1". The rank name comes from RMst
    ''' at B_RankID(1). pflg chooses among seven layouts of name parts 0 and 1, side and rank;
    ''' values outside 0 to 6 give an empty string.
    ''' </summary>
    Public Function retName_Ai(pAi As String, Optional pflg As Integer = 1) As String
        Dim sName0, sName1, sRank, sName As String
        Dim ret As String = ""
        Dim sSide As String
        If CDbl(pAi) <> -1 Then
            sName = ""
            With m_Data.AMst(CInt(pAi))
                sSide = RetSide(.A_Side, "軍")
                sName0 = .A_Name(0)
                sName1 = .A_Name(1)
                sRank = m_Data.RMst(.B_RankID(1)).A_Name
                Select Case pflg
                    Case 0
                        sName = sName0 & sRank
                    Case 1
                        sName = sName1 & sRank
                    Case 2
                        sName = sSide & sRank & " " & sName0
                    Case 3
                        sName = sSide & sName1 & sRank
                    Case 4
                        sName = sName1
                    Case 5
                        sName = sName0
                    Case 6
                        sName = sSide & sName0 & sRank
                End Select
            End With
            ret = sName
        End If
        Return ret
    End Function

    ''' <summary>
    ''' pflg has two jobs: it picks whether the side is prefixed (0) or not (1), and it is passed to
    ''' retOfName as pSub, so only flag 0 keeps the "第１"/"第２" prefix on vice posts. Other flags
    ''' return an empty string.
    ''' </summary>
    Public Function reSyokusekiName(pSide As Integer, pFNo As Integer, pFONo As Integer, Optional pflg As Integer = 0) As String
        Dim sFull, sShort As String
        Dim ret As String = ""
        Dim sSide As String
        sSide = RetSide(pSide, "軍")
        sFull = retFNoName(pFNo) & " " & retOfName(pFONo, pflg)
        sShort = sFull
        Select Case pflg
            Case 0
                ret = sSide & sFull
            Case 1
                ret = sShort
        End Select
        Return ret
    End Function

    Public Function reAbiName_2NouIc(pIci As String, pAbi() As Integer, Optional pflg As Integer = 2) As String
        Dim syu, no As Integer
        Dim s1 As String = ""
        Dim s2 As String = ""
        ' The subtype minus 7 gives 0 to 14, and the cases below map those fifteen values onto the
        ' fifteen unordered pairs of the six abilities. Example: A_SyuID 15 gives syu 8, which
        ' falls in 5 To 8 and yields abilities 1 and 5. A value outside 0 to 14 leaves both parts
        ' empty and returns a single space.
        syu = CInt(m_Data.IcDat(CInt(pIci)).B_IM.A_SyuID - 7)
        Select Case syu
            ' First ability 0, second 1 to 5.
            Case 0 To 4
                s1 = reAbiName(0, pflg) & "+" & pAbi(0)
                no = 1 + syu
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            ' First ability 1, second 2 to 5.
            Case 5 To 8
                s1 = reAbiName(1, pflg) & "+" & pAbi(1)
                no = syu - 3
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            ' First ability 2, second 3 to 5.
            Case 9 To 11
                s1 = reAbiName(2, pflg) & "+" & pAbi(2)
                no = syu - 6
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            ' First ability 3, second 4 or 5.
            Case 12, 13
                s1 = reAbiName(3, pflg) & "+" & pAbi(3)
                no = syu - 8
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            ' The last pair, abilities 4 and 5.
            Case 14
                s1 = reAbiName(4, pflg) & "+" & pAbi(4)
                no = syu - 9
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
        End Select
        Return s1 & " " & s2
    End Function

    ''' <summary>
    ''' Only kinds 3 and 4 produce text; the other kinds return an empty string.
    ''' </summary>
    Public Function reFlagShipAbi(pIcData As m_Data.iConData) As String
        Dim ret As String = ""
        Dim s As String
        Dim abi() As Integer
        Dim i As Integer
        If pIcData.B_IM.A_YID = 3 Or pIcData.B_IM.A_YID = 4 Then
            s = ""
            ReDim abi(5)
            abi(0) = pIcData.B_IM.C_pCom(1)
            abi(1) = pIcData.B_IM.C_pMan(1)
            abi(2) = pIcData.B_IM.C_pInt(1)
            abi(3) = pIcData.B_IM.C_pMob(1)
            abi(4) = pIcData.B_IM.C_pAtt(1)
            abi(5) = pIcData.B_IM.C_pDef(1)
            ' Only positive bonuses are listed, each as short name, "+", value and a trailing
            ' space, gathered into s through m_Utility.stKa.
            For i = 0 To 5
                If abi(i) > 0 Then m_Utility.stKa(s, reAbiName(i, 2) & "+" & abi(i) & " ")
            Next
            ret = s
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same pair mapping as reAbiName_2NouIc, reading the subtype from the record passed in instead
    ''' of looking it up in IcDat. pAbi must have at least six elements.
    ''' </summary>
    Public Function reAbiName_2NouIc_IcD(pIcData As m_Data.iConData, pAbi() As Integer, Optional pflg As Integer = 2) As String
        Dim syu, no As Integer
        Dim s1 As String = ""
        Dim s2 As String = ""
        syu = CInt(pIcData.B_IM.A_SyuID - 7)
        Select Case syu
            Case 0 To 4
                s1 = reAbiName(0, pflg) & "+" & pAbi(0)
                no = 1 + syu
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            Case 5 To 8
                s1 = reAbiName(1, pflg) & "+" & pAbi(1)
                no = syu - 3
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            Case 9 To 11
                s1 = reAbiName(2, pflg) & "+" & pAbi(2)
                no = syu - 6
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            Case 12, 13
                s1 = reAbiName(3, pflg) & "+" & pAbi(3)
                no = syu - 8
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
            Case 14
                s1 = reAbiName(4, pflg) & "+" & pAbi(4)
                no = syu - 9
                s2 = reAbiName(no, pflg) & "+" & pAbi(no)
        End Select
        Return s1 & " " & s2
    End Function

    ''' <summary>
    ''' Builds a body-part label. Slots 0 and 1 are single words; slots 2 to 5 combine a side from
    ''' pFit \ 2 (2 and 3 give 1, Right; 4 and 5 give 2, Left) with Arm or Foot. So 2 is RightArm, 3
    ''' RightFoot, 4 LeftFoot, 5 LeftArm, and with pFlg 1 slot 5 shortens to the first letters "LA".
    ''' </summary>
    Public Function reBuiName(pFit As Integer, Optional pFlg As Integer = 0) As String
        Dim sSide, sPart As String
        Dim ret As String = ""
        sSide = ""
        sPart = ""
        Select Case pFit
            Case 0
                sSide = "Core"
            Case 1
                sSide = "Head"
            Case 2, 5
                sPart = "Arm"
            Case 3, 4
                sPart = "Foot"
        End Select
        Select Case pFit
            Case 2 To 5
                Select Case pFit \ 2
                    Case 1
                        sSide = "Right"
                    Case 2
                        sSide = "Left"
                End Select
        End Select
        Select Case pFlg
            Case 0
                ret = sSide & sPart
            Case 1
                ret = m_Utility.fLeft(sSide, 1) & m_Utility.fLeft(sPart, 1)
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Kind label and icon name joined by a space; kind 0 has an empty label, so the text starts
    ''' with the space.
    ''' </summary>
    Public Function retIcYSyuName(pIci As Long, Optional pflg As Integer = 0) As String
        Dim sName, sY As String
        sY = ""
        sName = ""
        With m_Data.IcDat(CInt(pIci))
            sY = GetIcYName(.B_IM.A_YID)
            sName = .B_IM.A_Name
        End With
        Return sY & " " & sName
    End Function

    Public Function retIcYSyuName_IcD(pIcData As m_Data.iConData, Optional pflg As Integer = 0) As String
        Dim sName, sY As String
        sY = ""
        sName = ""
        sY = GetIcYName(pIcData.B_IM.A_YID)
        sName = pIcData.B_IM.A_Name
        Return sY & " " & sName
    End Function

    ''' <summary>
    ''' Kinds 3 and 4 share one label; 0 and unknown kinds give an empty string.
    ''' </summary>
    Public Function GetIcYName(pY As Integer) As String
        Dim ret As String = ""
        Select Case pY
            Case 0
            Case 1
                ret = "能力"
            Case 2
                ret = "補助"
            Case 3
                ret = "旗艦"
            Case 4
                ret = "旗艦"
            Case 5
                ret = "消費"
        End Select
        Return ret
    End Function

    Public Function reSoutyakuKaBui(p_Eq As Integer) As String
        Dim ret As String = ""
        Select Case p_Eq
            Case 0
                ret = "中央のみ"
            Case 1
                ret = "どこでも"
            Case 2
                ret = "周囲のみ"
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Sale price grows by 10% per level above 1: factor = 1 + (lv - 1) * 0.1. Example: price 1000
    ''' at level 5 gives 1.4 * 1000 = 1400.
    ''' </summary>
    Public Function retBaikyakuGaku(pIci As Long) As Long
        Dim by As Single
        Dim lv As Integer = m_frm19.reIcitoLv(pIci)
        by = 1 + (lv - 1) * 0.1
        With m_Data.IcDat(CInt(pIci))
            Return CLng(.B_IM.A_Price * by)
        End With
    End Function

    ''' <summary>
    ''' Same formula as retBaikyakuGaku, taking the level from the record passed in.
    ''' </summary>
    Public Function retBaikyakuGaku_IcD(pIcData As m_Data.iConData) As Long
        Dim by As Single
        Dim lv As Integer = m_frm19.reIcitoLv_IcD(pIcData)
        by = 1 + (lv - 1) * 0.1
        Return CLng(pIcData.B_IM.A_Price * by)
    End Function

    Public Function retIcStr(pIci As Long, Optional pflg As Integer = 0) As String
        Dim ret As String = ""
        Dim sLv, sName, sIcName As String
        With m_Data.IcDat(CInt(pIci))
            sName = .B_IM.A_Name & "イコン"
            sLv = CStr(m_frm19.reIcitoLv(pIci))
            sIcName = reIcName(pIci, 2)
            ' Level 10 is printed as "Max" instead of the number.
            If CDbl(sLv) = 10 Then sLv = "Max"
            Select Case pflg
                Case 0
                    ret = sName
                Case 1
                    ret = sName & " Lv" & sLv
                Case 2
                    ' The bracketed range comes from C_Lv(0) and C_Lv(1), each formatted by
                    ' m_frm19.rIcMMLv.
                    ret = sName & " Lv" & sLv & " [" & m_frm19.rIcMMLv(.C_Lv(0)) & "-" & m_frm19.rIcMMLv(.C_Lv(1)) & "]"
            End Select
        End With
        Return ret
    End Function

    ''' <summary>
    ''' Returns an empty string while the first IcDat record has an empty A_UniID. Otherwise the
    ''' text depends on the kind: ability icons get their bonus, some auxiliary icons get "+" and
    ''' C_pCom(1), and all others get the level.
    ''' </summary>
    Public Function reIcName(pIci As Long, Optional pflg As Integer = 2) As String
        Dim ret As String = ""
        Dim s As String
        Dim abi() As Integer
        Dim lv As Integer
        If m_Data.IcDat(0).A_UniID <> "" Then
            ReDim abi(5)
            With m_Data.IcDat(CInt(pIci))
                s = .B_IM.A_Name
                lv = m_frm19.reIcitoLv(pIci)
                Select Case .B_IM.A_YID
                    Case 1
                        m_Utility.sKa(abi(0), .B_IM.C_pCom(1))
                        m_Utility.sKa(abi(1), .B_IM.C_pMan(1))
                        m_Utility.sKa(abi(2), .B_IM.C_pInt(1))
                        m_Utility.sKa(abi(3), .B_IM.C_pMob(1))
                        m_Utility.sKa(abi(4), .B_IM.C_pAtt(1))
                        m_Utility.sKa(abi(5), .B_IM.C_pDef(1))
                        Select Case CInt(.B_IM.A_SyuID)
                            ' Subtypes 7 to 21 are the two-ability icons, matching the 0 to 14
                            ' range of reAbiName_2NouIc after it subtracts 7.
                            Case 7 To 21
                                s = reAbiName_2NouIc(CStr(pIci), abi, 1)
                            Case Else
                                ' Single-ability subtypes are one-based, so subtype 1 reads abi(0)
                                ' and subtype 6 reads abi(5).
                                m_Utility.stKa(s, "+" & abi(CInt(.B_IM.A_SyuID) - 1))
                        End Select
                    Case 2
                        Select Case CInt(.B_IM.A_SyuID)
                            Case 4, 5
                                m_Utility.stKa(s, "+" & .B_IM.C_pCom(1))
                            Case Else
                                m_Utility.stKa(s, " Lv" & lv)
                        End Select
                    Case Else
                        m_Utility.stKa(s, " Lv" & lv)
                End Select
            End With
            ret = s
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns only the bonus text, without a level: same branches as reIcName, plus the
    ''' positive-bonus list for kinds 3 and 4. Other kinds give an empty string.
    ''' </summary>
    Public Function reIcAbi_IcD(pIcData As m_Data.iConData, Optional pflg As Integer = 0) As String
        Dim ret As String = ""
        Dim s As String
        Dim abi(5) As Integer
        s = ""
        s = pIcData.B_IM.A_Name
        Select Case pIcData.B_IM.A_YID
            Case 1
                m_Utility.sKa(abi(0), pIcData.B_IM.C_pCom(1))
                m_Utility.sKa(abi(1), pIcData.B_IM.C_pMan(1))
                m_Utility.sKa(abi(2), pIcData.B_IM.C_pInt(1))
                m_Utility.sKa(abi(3), pIcData.B_IM.C_pMob(1))
                m_Utility.sKa(abi(4), pIcData.B_IM.C_pAtt(1))
                m_Utility.sKa(abi(5), pIcData.B_IM.C_pDef(1))
                Select Case CInt(pIcData.B_IM.A_SyuID)
                    Case 7 To 21
                        m_Utility.stKa(ret, reAbiName_2NouIc_IcD(pIcData, abi, 1))
                    Case Else
                        m_Utility.stKa(ret, s & "+" & abi(CInt(pIcData.B_IM.A_SyuID) - 1))
                End Select
            Case 2
                Select Case CInt(pIcData.B_IM.A_SyuID)
                    Case 4, 5
                        m_Utility.stKa(ret, s & "+" & pIcData.B_IM.C_pCom(1))
                End Select
            Case 3, 4
                m_Utility.stKa(ret, reFlagShipAbi(pIcData))
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' pflg 0 gives level, name and bonuses; pflg 1 puts the level range first and adds the
    ''' attribute tag from AtbMst. For kinds 3 and 4 the range is blanked, so the first line is
    ''' empty.
    ''' </summary>
    Public Function reIcInfo_IcD(pIcData As m_Data.iConData, Optional pflg As Integer = 0) As String
        Dim sAtb, sLv, sName, sAbi As String
        Dim ret As String = ""
        sLv = "Lv" & m_frm19.reIcitoLv_IcD(pIcData)
        sName = pIcData.B_IM.A_Name
        sAbi = reIcAbi_IcD(pIcData)
        Dim sLvRange As String
        sLvRange = sLv & "[" & m_frm19.rIcMMLv(pIcData.C_Lv(0)) & "-" & m_frm19.rIcMMLv(pIcData.C_Lv(1)) & "]"
        sAtb = "【" & m_Data.AtbMst(pIcData.C_Atb).iAtbName & " " & m_Data.AtbMst(pIcData.C_Atb).Name & "】"
        Select Case pIcData.B_IM.A_YID
            Case 3, 4
                sLvRange = ""
        End Select
        Select Case pflg
            Case 0
                ret = sLv & sName & m_Utility.NL(1) & sAbi
            Case 1
                ret = sLvRange & m_Utility.NL(1) & sName & "イコン" & sAtb & m_Utility.NL(1) & sAbi
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' A negative index returns an empty string. Kinds 3 and 4 drop the level text in every layout;
    ''' flag 3 also picks its layout by kind and prints "未設定" for kinds other than 1 to 4.
    ''' </summary>
    Public Function reIcName_Ici(pIci As Long, Optional pflg As Integer = 0) As String
        Dim sAtb, sLv, sLvRange, sName, sAbi As String
        Dim ret As String = ""
        Dim s As String
        If pIci >= 0 Then
            s = ""
            With m_Data.IcDat(CInt(pIci))
                sLv = "Lv" & m_frm19.reIcitoLv_Ici(pIci)
                sName = .B_IM.A_Name
                sAbi = reIcAbi_IcD(m_Data.IcDat(CInt(pIci)))
                sLvRange = "[" & m_frm19.rIcMMLv(.C_Lv(0)) & "-" & m_frm19.rIcMMLv(.C_Lv(1)) & "]"
                sAtb = "【" & m_Data.AtbMst(.C_Atb).iAtbName & " " & m_Data.AtbMst(.C_Atb).Name & "】"
                Select Case .B_IM.A_YID
                    Case 3, 4
                        sLv = ""
                End Select
            End With
            Select Case pflg
                Case 0
                    s = sLv & sName & m_Utility.NL(1) & sAbi
                Case 1
                    s = sLv & sName
                Case 2
                    s = sLv & sName & sLvRange
                Case 3
                    With m_Data.IcDat(CInt(pIci))
                        Select Case .B_IM.A_YID
                            Case 1, 2
                                s = sLv & sLvRange & m_Utility.NL(1) & sName & m_Utility.NL(1) & sAbi
                            Case 3, 4
                                s = "旗艦 " & sName & m_Utility.NL(1) & sAbi
                            Case Else
                                s = "未設定"
                        End Select
                    End With
            End Select
            ret = s
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Starts with the name, "イコン" and a line break, then appends the kind-specific text. Kinds 3
    ''' and 4 replace that start with the "旗艦" header before listing bonuses.
    ''' </summary>
    Public Function reIcName_IcD(pIcData As m_Data.iConData, Optional pflg As Integer = 2) As String
        Dim ret, s As String
        Dim abi(5) As Integer
        ret = pIcData.B_IM.A_Name & "イコン" & m_Utility.NL(1)
        s = pIcData.B_IM.A_Name
        Dim lv As Integer = m_frm19.reIcitoLv_IcD(pIcData)
        Select Case pIcData.B_IM.A_YID
            Case 1
                m_Utility.sKa(abi(0), pIcData.B_IM.C_pCom(1))
                m_Utility.sKa(abi(1), pIcData.B_IM.C_pMan(1))
                m_Utility.sKa(abi(2), pIcData.B_IM.C_pInt(1))
                m_Utility.sKa(abi(3), pIcData.B_IM.C_pMob(1))
                m_Utility.sKa(abi(4), pIcData.B_IM.C_pAtt(1))
                m_Utility.sKa(abi(5), pIcData.B_IM.C_pDef(1))
                Select Case CInt(pIcData.B_IM.A_SyuID)
                    Case 7 To 21
                        m_Utility.stKa(ret, reAbiName_2NouIc_IcD(pIcData, abi, 1))
                    Case Else
                        m_Utility.stKa(ret, s & "+" & abi(CInt(pIcData.B_IM.A_SyuID) - 1))
                End Select
            Case 2
                Select Case CInt(pIcData.B_IM.A_SyuID)
                    Case 4, 5
                        m_Utility.stKa(ret, s & "+" & pIcData.B_IM.C_pCom(1))
                    Case Else
                        m_Utility.stKa(ret, " Lv" & lv)
                End Select
            Case 3, 4
                ret = "旗艦　" & pIcData.B_IM.A_Name & m_Utility.NL(1)
                m_Utility.stKa(ret, reFlagShipAbi(pIcData))
            Case Else
                m_Utility.stKa(ret, s & " Lv" & lv)
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Side 0 gives only the C_Teikoku-era year, 1 only the other era, and the default 2 or any
    ''' other value gives both.
    ''' </summary>
    Public Function RetUCRC(pDay As DateTime, Optional pSide As Integer = 2) As String
        Dim ret As String
        Select Case pSide
            Case 0
                ret = RetRCYear(pDay)
            Case 1
                ret = RetUCYear(pDay)
            Case Else
                ret = RetUC_RCYear(pDay)
        End Select
        Return ret
    End Function

    Public Function retTime(pDay As DateTime, Optional pFmt As String = "HH:mm") As String
        Return " " & Format(pDay, pFmt)
    End Function

    Public Function RetDay2(pDay As DateTime, Optional pLen As Integer = 2) As String
        ' Month and day are each passed through m_Utility.RetStr with width pLen + 1.
        Dim ret As String = m_Utility.RetStr(Format(pDay, "M月"), pLen + 1, " ")
        ret &= m_Utility.RetStr(Format(pDay, "d日"), pLen + 1, " ")
        Return ret
    End Function

    Public Function RetDay(pDay As DateTime, Optional pFmt As String = "M/d") As String
        Return " " & Format(pDay, pFmt)
    End Function

    ''' <summary>
    ''' The era year is the calendar year minus 1218 minus 309, so a year Y prints as Y - 1527.
    ''' </summary>
    Public Function RetRCYear(pDay As DateTime) As String
        Return RetSide(0, "歴") & " " & (CInt(Format(pDay, "yyyy")) - 1218 - 309) & "年"
    End Function

    ''' <summary>
    ''' Year Y prints as Y - 1218; it is labelled with RetSide(2).
    ''' </summary>
    Public Function RetUCYear(pDay As DateTime) As String
        Return RetSide(2, "歴") & " " & (CInt(Format(pDay, "yyyy")) - 1218) & "年"
    End Function

    Public Function RetUC_RCYear(pDay As DateTime) As String
        Return RetUCYear(pDay) & " " & RetRCYear(pDay)
    End Function

    Public Function RetYMD(pDay As DateTime, Optional pSide As Integer = 2) As String
        Dim ret As String = RetUCRC(pDay, pSide) & m_Utility.RetStr(RetDay(pDay, "M月"), 3, " ") & m_Utility.RetStr(RetDay(pDay, "d日"), 3, " ")
        Return ret
    End Function

    ''' <summary>
    ''' Maps the four-digit group position used by GetYosan to its unit; position 0 is the highest
    ''' group and 3 the units, which have no suffix.
    ''' </summary>
    Public Function GetTani(pi As Integer) As String
        Dim ret As String = ""
        If pi = 0 Then ret = "兆"
        If pi = 1 Then ret = "億"
        If pi = 2 Then ret = "万"
        If pi = 3 Then ret = ""
        Return ret
    End Function

    ''' <summary>
    ''' Splits the amount into four-digit groups from high to low and joins each non-zero group with
    ''' its unit. Example: 123456789 gives groups 0, 1, 2345, 6789, so the text is 1, "億", 2345,
    ''' "万", 6789 after formatting by m_Utility.ReConma. After the first non-zero group, zero groups
    ''' print as "0000" plus their unit when Zeroari is set. The loop stops after the group whose
    ''' unit equals pCutTani. An all-zero amount returns "0".
    ''' </summary>
    Public Function GetYosan(pCur As Object, Optional pCutTani As String = "", Optional pTani As String = "", Optional Zeroari As Boolean = True) As String
        Dim flg, i As Integer
        Dim ret As String
        Dim bAri As Boolean
        Dim keta(3) As Integer
        ret = ""
        flg = 0
        For i = 0 To 3
            keta(i) = CInt(Get4Keta(pCur, 3 - i))
            ' Only the leading group keeps a minus sign; later groups are made positive.
            If flg > 0 And keta(i) < 0 Then keta(i) = -keta(i)
            If Val(keta(i)) <> 0 Then
                bAri = True
                ret = ret & m_Utility.ReConma(keta(i), "", flg) & GetTani(i)
                flg = 1
            Else
                If bAri And Zeroari Then ret = ret & m_Utility.ReConma("0000", "", 1) & GetTani(i)
            End If
            If GetTani(i) = pCutTani Then Exit For
        Next
        If ret = "" Then ret = CStr(0)
        Return ret & pTani
    End Function

    ''' <summary>
    ''' Returns group pi (0 = lowest) of four decimal digits. It removes everything above the group,
    ''' then scales down. Example: 123456789 with pi 1 gives dBy 1e8 and dDiv about 1e-8, so
    ''' Fix(1.23...) * 1e8 = 1e8 is removed, leaving 23456789, and * 1e-4 gives 2345.
    ''' </summary>
    Public Function Get4Keta(pCur As Object, pi As Integer) As Object
        Dim dUe As Double
        Dim ret As Object
        Dim dBy As Double = 10000 ^ (pi + 1)
        Dim dDiv As Double = 0.00010000000000000002 ^ (pi + 1)
        dUe = Fix(pCur * dDiv) * dBy
        ret = m_Utility.RetStr(Fix((pCur - dUe) * (dDiv * 10000)), 4, " ")
        ' Negative amounts use width 5 so the sign fits.
        If pCur < 0 Then ret = m_Utility.RetStr(Fix((pCur - dUe) * (dDiv * 10000)), 5, " ")
        Return ret
    End Function

    ''' <summary>
    ''' Clamps pPos so it stays at least pSh inside an area of pObj.width by pObj.height scaled by
    ''' pby. Example: width 200, pby 1, pSh 10 limits x to 10 through 190. pObj is late-bound and
    ''' needs width and height members.
    ''' </summary>
    Public Sub InAreaInPos(ByRef pPos As vXyz, pObj As Object, pSh As Single, Optional pby As Single = 1)
        If pPos.x < pSh Then pPos.x = pSh
        If pPos.x > pObj.width * pby - pSh Then pPos.x = pObj.width * pby - pSh
        If pPos.y < pSh Then pPos.y = pSh
        If pPos.y > pObj.height * pby - pSh Then pPos.y = pObj.height * pby - pSh
    End Sub

    ''' <summary>
    ''' Uses left and top, so pPos is in the parent's coordinates; the comparisons are strict, so a
    ''' point exactly on an edge counts as outside.
    ''' </summary>
    Public Function fObjInPos(ByRef pPos As vXyz, pObj As Object) As Boolean
        Dim ret As Boolean = False
        If pObj.left < pPos.x And pPos.x < pObj.left + pObj.width Then
            If pObj.top < pPos.y And pPos.y < pObj.top + pObj.height Then ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same strict test as fObjInPos, but in the object's own coordinates starting at 0.
    ''' </summary>
    Public Function fAreaInPos(ByRef pPos As vXyz, pObj As Object) As Boolean
        Dim ret As Boolean = False
        If 0 < pPos.x And pPos.x < pObj.width Then
            If 0 < pPos.y And pPos.y < pObj.height Then ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' True only when pWh lies strictly inside pA on both axes; shared edges fail.
    ''' </summary>
    Public Function fAreaAllInWh(ByRef pWh As PosEn, pA As PosEn) As Boolean
        Dim ret As Boolean = False
        If pA.LT.x < pWh.LT.x And pWh.LT.x + pWh.WH.x < pA.LT.x + pA.WH.x Then
            If pA.LT.y < pWh.LT.y And pWh.LT.y + pWh.WH.y < pA.LT.y + pA.WH.y Then ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Like InAreaInPos, but the bounds are the PosEn rectangle scaled by pby, with pSh kept inside
    ''' each edge.
    ''' </summary>
    Public Sub InPosEnInPos(ByRef pPos As vXyz, pAr As PosEn, pSh As Single, Optional pby As Single = 1)
        If pPos.x < pAr.LT.x * pby + pSh Then pPos.x = pAr.LT.x * pby + pSh
        If pPos.x > (pAr.LT.x + pAr.WH.x) * pby - pSh Then pPos.x = (pAr.LT.x + pAr.WH.x) * pby - pSh
        If pPos.y < pAr.LT.y * pby + pSh Then pPos.y = pAr.LT.y * pby + pSh
        If pPos.y > (pAr.LT.y + pAr.WH.y) * pby - pSh Then pPos.y = (pAr.LT.y + pAr.WH.y) * pby - pSh
    End Sub

    ''' <summary>
    ''' Clamps to the box from pSh to pWH - pSh on x and y.
    ''' </summary>
    Public Sub PosInPos(ByRef pPos As vXyz, pWH As vXyz, pSh As Single)
        If pPos.x < pSh Then pPos.x = pSh
        If pPos.x > pWH.x - pSh Then pPos.x = pWH.x - pSh
        If pPos.y < pSh Then pPos.y = pSh
        If pPos.y > pWH.y - pSh Then pPos.y = pWH.y - pSh
    End Sub

    ''' <summary>
    ''' Turns the point into a square of side 2 * pr centred on it, then tests overlap. Example:
    ''' point (50,50) with pr 5 gives LT (45,45) and WH (10,10).
    ''' </summary>
    Public Function AreaInPosAndr(pArea As PosEn, pObjPos As vXyz, pr As Single) As Boolean
        Dim rPos As vXyz
        SetPos(rPos, pr, pr)
        Dim objEn As PosEn
        objEn.LT = fKaPos(pObjPos, rPos, -1)
        objEn.WH = fJoPos(rPos, 2)
        Return AreaColliArea(pArea, objEn)
    End Function

    ''' <summary>
    ''' Comparisons are inclusive, so rectangles that only touch at an edge count as overlapping.
    ''' </summary>
    Public Function AreaColliArea(pA As PosEn, pB As PosEn) As Boolean
        Dim ret As Boolean = False
        If pA.LT.x + pA.WH.x >= pB.LT.x And pA.LT.x <= pB.LT.x + pB.WH.x Then
            If pA.LT.y + pA.WH.y >= pB.LT.y And pA.LT.y <= pB.LT.y + pB.WH.y Then ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Inclusive test: points on the border count as inside.
    ''' </summary>
    Public Function PosInPosEn(pA As PosEn, pB As vXyz) As Boolean
        Dim ret As Boolean = False
        If pA.LT.x <= pB.x And pB.x <= pA.LT.x + pA.WH.x Then
            If pA.LT.y <= pB.y And pB.y <= pA.LT.y + pA.WH.y Then ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' pfugou -1 turns the sum into a difference. Only x and y are written; fKaVPos also handles z.
    ''' </summary>
    Public Function fKaPos(p1 As vXyz, p2 As vXyz, Optional pfugou As Single = 1) As vXyz
        Dim ret As vXyz
        ret.x = p1.x + p2.x * pfugou
        ret.y = p1.y + p2.y * pfugou
        Return ret
    End Function

    Public Function fKaPos3Dto2D(p1 As vXyz, p2 As vXyz, Optional pfugou As Single = 1) As vXyz
        Dim ret As vXyz
        ret.x = p1.x + p2.x * pfugou
        ret.y = p1.y + p2.y * pfugou
        Return ret
    End Function

    Public Function fKaVPos(p1 As vXyz, p2 As vXyz, Optional pfugou As Single = 1) As vXyz
        Dim ret As vXyz
        ret.x = p1.x + p2.x * pfugou
        ret.y = p1.y + p2.y * pfugou
        ret.z = p1.z + p2.z * pfugou
        Return ret
    End Function

    Public Sub sKaPos(ByRef p1 As vXyz, p2 As vXyz, Optional pfugou As Single = 1)
        p1.x = p1.x + p2.x * pfugou
        p1.y = p1.y + p2.y * pfugou
    End Sub

    Public Sub sKaVPos(ByRef p1 As vXyz, p2 As vXyz, Optional pfugou As Single = 1)
        p1.x = p1.x + p2.x * pfugou
        p1.y = p1.y + p2.y * pfugou
        p1.z = p1.z + p2.z * pfugou
    End Sub

    ''' <summary>
    ''' Multiplies by the reciprocal; with pN 0 the single-precision division gives infinity instead
    ''' of an exception.
    ''' </summary>
    Public Function fDivPos(ByRef p1 As vXyz, pN As Single) As vXyz
        Dim by As Single = 1 / pN
        Return fJoPos(p1, by)
    End Function

    Public Function fDivVPos(ByRef p1 As vXyz, pN As Single) As vXyz
        Dim by As Single = 1 / pN
        Return fJoVPos(p1, by)
    End Function

    ''' <summary>
    ''' Each axis goes through m_Math.reCutN with pN and 0; z is not written.
    ''' </summary>
    Public Function fPosDivCut(ByRef p1 As vXyz, pN As Single) As vXyz
        Dim ret As vXyz
        ret.x = CSng(m_Math.reCutN(p1.x, pN, 0))
        ret.y = CSng(m_Math.reCutN(p1.y, pN, 0))
        Return ret
    End Function

    ''' <summary>
    ''' JinSet passes the same variable as source and target to scale it in place.
    ''' </summary>
    Public Sub PostoPos_By(pPos1 As vXyz, ByRef rPos As vXyz, pBy As Single)
        rPos.x = pPos1.x * pBy
        rPos.y = pPos1.y * pBy
    End Sub

    Public Function fJoPos(pPos1 As vXyz, pBy As Single) As vXyz
        Dim ret As vXyz
        ret.x = pPos1.x * pBy
        ret.y = pPos1.y * pBy
        Return ret
    End Function

    Public Function fJoVPos(pPos1 As vXyz, pBy As Single) As vXyz
        Dim ret As vXyz
        ret.x = pPos1.x * pBy
        ret.y = pPos1.y * pBy
        ret.z = pPos1.z * pBy
        Return ret
    End Function

    ''' <summary>
    ''' Scales x and y of the caller's variable in place through ByRef.
    ''' </summary>
    Public Function sJoPos(ByRef pPos1 As vXyz, pBy As Single) As Object
        pPos1.x = pPos1.x * pBy
        pPos1.y = pPos1.y * pBy
    End Function

    Public Function fJoPosByPos(pPos1 As vXyz, pPos2 As vXyz) As vXyz
        Dim ret As vXyz
        ret.x = pPos1.x * pPos2.x
        ret.y = pPos1.y * pPos2.y
        Return ret
    End Function

    ''' <summary>
    ''' Zeroes only the positions; tim and Flg keep their values.
    ''' </summary>
    Public Sub ClearDr(pDr() As cDrug)
        Dim i As Integer
        For i = 0 To UBound(pDr)
            ClearPos(pDr(i).Pos)
        Next
    End Sub

    ''' <summary>
    ''' Resets every entry to the current mouse point and time, so later drag calculations start
    ''' from one common point.
    ''' </summary>
    Public Sub crDrReset(pDr() As cDrug, e As MouseEventArgs)
        Dim i As Integer
        For i = 0 To UBound(pDr)
            SetClDr(pDr(i), e)
        Next
    End Sub

    ''' <summary>
    ''' Flg is left unchanged.
    ''' </summary>
    Public Sub SetClDr(ByRef pClDr As cDrug, e As MouseEventArgs)
        pClDr.Pos.x = e.X
        pClDr.Pos.y = e.Y
        pClDr.tim = m_Utility.reTim()
    End Sub

    Public Sub SetClPos(ByRef pClPos As vXyz, e As MouseEventArgs)
        pClPos.x = e.X
        pClPos.y = e.Y
    End Sub

    ''' <summary>
    ''' Accepts any value CSng can convert, such as integers or numeric strings.
    ''' </summary>
    Public Sub SetPos(ByRef pClPos As vXyz, pX As Object, pY As Object)
        pClPos.x = CSng(pX)
        pClPos.y = CSng(pY)
    End Sub

    Public Sub CopyPos(ByRef pClPos As vXyz, pPos As vXyz)
        pClPos.x = pPos.x
        pClPos.y = pPos.y
    End Sub

    Public Sub ClearPos(ByRef pClPos As vXyz)
        pClPos.x = 0
        pClPos.y = 0
    End Sub

    ''' <summary>
    ''' Rotates the relative offset, scales it by pMargin, then adds pGPos; this order keeps the
    ''' margin from scaling the group position. The angle goes through m_Math.fPlMod with 90 and 360
    ''' before m_Math.Kaiten_Pos2 rotates.
    ''' </summary>
    Public Sub JinSet(CVec As VectorD, pGPos As vXyz, AVec As VectorD, pAng As Single, ByRef rPos As vXyz, pMargin As Single)
        Dim ang As Single = CSng(m_Math.fPlMod(pAng, 90, 360))
        m_Math.Kaiten_Pos2(CVec.relPos, AVec.relPos, ang, rPos, 1)
        PostoPos_By(rPos, rPos, pMargin)
        rPos = fKaPos(rPos, pGPos)
    End Sub

    ''' <summary>
    ''' Same steps as JinSet, but the angle offset passed to m_Math.fPlMod comes from pRoAng, 0 by
    ''' default, instead of the fixed 90.
    ''' </summary>
    Public Sub JinSet0(CVec As VectorD, pGPos As vXyz, AVec As VectorD, pAng As Single, ByRef rPos As vXyz, pMargin As Single, Optional pRoAng As Integer = 0)
        Dim ang As Single = CSng(m_Math.fPlMod(pAng, pRoAng, 360))
        m_Math.Kaiten_Pos2(CVec.relPos, AVec.relPos, ang, rPos, 1)
        PostoPos_By(rPos, rPos, pMargin)
        rPos = fKaPos(rPos, pGPos)
    End Sub

    ''' <summary>
    ''' The object's rectangle, from m_Utility.Set_ObjtoLTWHCe, must fit between 0 and the form's
    ''' width and height; the form's own position is ignored.
    ''' </summary>
    Public Function reInArea_form(pObj As Object, Afrm As Form) As Boolean
        Dim objEn As PosEn
        m_Utility.Set_ObjtoLTWHCe(objEn, pObj)
        Dim frmEn As PosEn
        m_Utility.Set_ObjtoLTWHCe(frmEn, Afrm)
        Dim ret As Boolean
        If objEn.LT.x >= 0 And objEn.LT.x + objEn.WH.x <= 0 + frmEn.WH.x And objEn.LT.y >= 0 And objEn.LT.y + objEn.WH.y <= 0 + frmEn.WH.y Then ret = True
        Return ret
    End Function

    ''' <summary>
    ''' Pulls a control back inside the form's client area with a gap of shX or shY. Example: client
    ''' width 300, control width 50 at left 280 becomes left 300 - 50 - 3 = 247. When the control is
    ''' wider than the client area, the right-edge rule runs last and wins, so left ends negative.
    ''' </summary>
    Public Sub ObjInArea(pObj As Object, AFrm As Form, Optional shX As Integer = 3, Optional shY As Integer = 3)
        Dim sz As Size
        Dim tc As Integer = Type.GetTypeCode(pObj.GetType())
        sz = AFrm.ClientSize
        If pObj.left < 0 Then pObj.left = shX
        If pObj.left + pObj.width > sz.Width Then pObj.left = sz.Width - pObj.width - shX
        If pObj.top < 0 Then pObj.top = shY
        If pObj.top + pObj.height > sz.Height Then pObj.top = sz.Height - pObj.height - shY
    End Sub

    ''' <summary>
    ''' Maps pN/pMax from 0..1 onto pMinBy..1. Example: pN 50, pMax 100, pMinBy 0.2 gives 0.5 * 0.8
    ''' + 0.2 = 0.6.
    ''' </summary>
    Public Function reByMin(pN As Object, pMax As Object, pMinBy As Single) As Single
        Return pN / pMax * (1 - pMinBy) + pMinBy
    End Function

    ''' <summary>
    ''' An empty or unknown id leaves the picture box unchanged.
    ''' </summary>
    Public Sub SetFace_FromAUID(pAUID As String, rPicBox As PictureBox)
        Dim ai As Long = rAUIDtoAi(pAUID)
        If ai <> -1 Then m_Graphics.PicLoadFace(m_Data.AMst(CInt(ai)).C_FaceFile, rPicBox)
    End Sub

    ''' <summary>
    ''' Looks the id up in m_Data.AUIArr with m_Utility.bSearch; an empty id returns -1 without
    ''' searching.
    ''' </summary>
    Public Function rAUIDtoAi(pAUID As String) As Integer
        Dim ret As Integer = -1
        If pAUID <> "" Then ret = CInt(m_Utility.bSearch(m_Data.AUIArr, pAUID, 0))
        Return ret
    End Function

    Public Function rIcYSyuIDtoMi(pYSyu As Object) As Integer
        Dim ret As Integer = -1
        If pYSyu <> "" Then ret = CInt(m_Utility.bSearch(m_Data.IcMUIArr, pYSyu, 0))
        Return ret
    End Function

    Public Function rIcUIDtoIci(pIcUID As String) As Integer
        Dim ret As Integer = -1
        If pIcUID <> "" Then ret = CInt(m_Utility.bSearch(m_Data.IcDUIArr, pIcUID, 0))
        Return ret
    End Function

    ''' <summary>
    ''' Finds which AMst entry holds the icon with this id and returns that entry's name formatted
    ''' with pFlg; an unknown or empty id gives an empty string.
    ''' </summary>
    Public Function GetEqA(pIcUID As String, Optional pFlg As Integer = 4) As String
        Dim ai As Long
        Dim ret As String = ""
        ai = -1
        If Not pIcUID = "" Then ai = rIcUIDtoAi(pIcUID, pFlg)
        If ai > -1 Then
            ret = retName_AUID(m_Data.AMst(CInt(ai)).A_UniID, pFlg)
        End If
        Return ret
    End Function

    Public Function rIcUIDtoAi(pIcUID As String, Optional pFlg As Integer = 0) As Long
        Dim ret As Long = -1
        If pIcUID <> "" Then ret = m_Utility.bSearch(m_Data.AiIcArr, pIcUID, 0)
        Return ret
    End Function

    ''' <summary>
    ''' Joins kind and subtype as text. Example: kind 1 with subtype 12 gives "112".
    ''' </summary>
    Public Function rIcitoYSyu(pIci As Long) As String
        With m_Data.IcDat(CInt(pIci))
            Return .B_IM.A_YID & .B_IM.A_SyuID
        End With
    End Function

    ''' <summary>
    ''' Returns the first RMst index whose B_Raise for the side is not above pCre. Example:
    ''' thresholds 1000, 500, 0 with pCre 600 give 1. When nothing matches, ret keeps its default of
    ''' 0, the same as a match on the first entry.
    ''' </summary>
    Public Function rCretoRank(pSide As Integer, pCre As Long) As Integer
        Dim ret As Integer
        Dim i As Integer
        For i = 0 To UBound(m_Data.RMst)
            If Not pCre < m_Data.RMst(i).B_Raise(pSide) Then
                ret = i
                Exit For
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Index 0 prints "Max". Otherwise it shows the gap to the next lower index's threshold; with
    ''' the example above, 1000 - 600 = 400.
    ''' </summary>
    Public Function rNextCre(pSide As Integer, pCre As Long, Optional pTani As String = "") As String
        Dim rank As Integer = rCretoRank(pSide, pCre)
        Dim ret As String = "Max"
        If rank > 0 Then
            m_Utility.sKa(rank, -1)
            ret = m_Utility.ReConma(m_Data.RMst(rank).B_Raise(pSide) - pCre, "", 0) & pTani
        End If
        Return ret
    End Function

    Public Sub BGRandom(pFrm As Control)
        ' The picture name is "bg" plus a number from m_Utility.rRndCI(9, 1), zero-padded to two
        ' digits by m_Utility.RetStr0.
        m_frmShow.BGaDraw_Bef(pFrm, "bg" & m_Utility.RetStr0(m_Utility.rRndCI(9, 1), 2))
    End Sub

    Public Sub BGRandom_h(pFrm As Control)
        m_frmShow.BGaDraw_Bef(pFrm, "h" & m_Utility.RetStr0(m_Utility.rRndCI(19, 0), 3))
    End Sub

    ''' <summary>
    ''' Moves every even element i down to i / 2, keeping every second point in the lower half. The
    ''' upper half is not cleared and the array keeps its length. Going forward is fine because each
    ''' write lands below any index still to be read. Example with 0 to 6: slots 1, 2, 3 receive 2,
    ''' 4, 6.
    ''' </summary>
    Public Sub ArrDownSize(pArr() As vXyz)
        Dim i As Integer
        For i = 2 To UBound(pArr) Step 2
            pArr(CInt(i * 0.5)) = pArr(i)
        Next
    End Sub

    ''' <summary>
    ''' WH and Ce come from ClientSize, with Ce in the object's own coordinates, while LT uses the
    ''' outer left and top.
    ''' </summary>
    Public Sub SetEnfromObj(ByRef pPosEn As PosEn, pObj As Object)
        pPosEn.WH.x = pObj.ClientSize.Width
        pPosEn.WH.y = pObj.ClientSize.height
        pPosEn.Ce.x = pObj.ClientSize.Width * 0.5
        pPosEn.Ce.y = pObj.ClientSize.height * 0.5
        pPosEn.LT.x = pObj.left
        pPosEn.LT.y = pObj.top
    End Sub

    ''' <summary>
    ''' The loop bound comes from saki, so moto must have at least as many elements.
    ''' </summary>
    Public Sub CopycDrugArr(ByRef moto() As cDrug, saki() As cDrug)
        Dim i As Integer
        For i = 0 To UBound(saki)
            saki(i).Flg = moto(i).Flg
            saki(i).Pos.x = moto(i).Pos.x
            saki(i).Pos.y = moto(i).Pos.y
            saki(i).tim = moto(i).tim
        Next
    End Sub

    ''' <summary>
    ''' Each axis is clamped only when its flag is set, keeping Now at least r + pYohaku from the
    ''' edges of pArea.
    ''' </summary>
    Public Sub Sub_VecInArea(pVec As VectorD, pArea As Control, Optional pYoko As Boolean = True, Optional pTate As Boolean = True, Optional pYohaku As Single = 0)
        If pVec.Now.x < 0 + pVec.r + pYohaku And pYoko Then pVec.Now.x = 0 + pVec.r + pYohaku
        If pVec.Now.x > pArea.Width - pVec.r - pYohaku And pYoko Then pVec.Now.x = pArea.Width - pVec.r - pYohaku
        If pVec.Now.y < 0 + pVec.r + pYohaku And pTate Then pVec.Now.y = 0 + pVec.r + pYohaku
        If pVec.Now.y > pArea.Height - pVec.r - pYohaku And pTate Then pVec.Now.y = pArea.Height - pVec.r - pYohaku
    End Sub

    ''' <summary>
    ''' Blocking flip animation, run pn + 1 times. Each cycle shrinks the control from full size to
    ''' 0 on one axis showing one image, then grows it back showing the other, re-centring on pPos
    ''' with m_Utility.setObjPos_PosGaCe and waiting 0.01 each step. Even cycles start on pNowG, odd
    ''' ones on pGyakuG. Example: width 200 with pBun 10 uses steps 0, 20, ..., 200.
    ''' </summary>
    Public Sub GazoKuruKuru(pobj As Control, pNowG As Image, pGyakuG As Image, pPos As vXyz, Optional pn As Integer = 4, Optional pBun As Integer = 10, Optional pXY As Integer = 0)
        Dim wh As vXyz
        Dim fullLen As Single
        Dim md As Integer
        Dim steps() As Single
        Dim i, n, o, p As Integer
        ' Guards the step division below against zero.
        If pBun < 1 Then pBun = 1
        m_Utility.GetImgtoWH(wh, pNowG, 1)
        m_Utility.ObjSize_fromPos(pobj, wh)
        ReDim steps(pBun)
        If pXY = 0 Then fullLen = wh.x
        If pXY = 1 Then fullLen = wh.y
        For i = 0 To UBound(steps)
            steps(i) = i / pBun * fullLen
        Next
        For n = 0 To pn
            md = n Mod 2
            If md = 0 Then pobj.BackgroundImage = pNowG
            If md = 1 Then pobj.BackgroundImage = pGyakuG
            For o = 0 To pBun
                If pXY = 0 Then
                    pobj.Width = fullLen - steps(o)
                Else
                    pobj.Height = fullLen - steps(o)
                End If
                m_Utility.setObjPos_PosGaCe(pobj, pPos, dPos)
                m_Utility.Wait(0.01)
            Next
            If md = 0 Then pobj.BackgroundImage = pGyakuG
            If md = 1 Then pobj.BackgroundImage = pNowG
            For p = 0 To pBun
                If pXY = 0 Then
                    pobj.Width = steps(p)
                Else
                    pobj.Height = steps(p)
                End If
                m_Utility.setObjPos_PosGaCe(pobj, pPos, dPos)
                m_Utility.Wait(0.01)
            Next
        Next
    End Sub

    Public Function Ret_DxytoAng(pdxy As vXyz) As Single
        Dim ang As Single
        Return ang
    End Function

    ''' <summary>
    ''' Label for each zPMode value, matching C_mMuryou to C_mDPlay; unknown modes give an empty
    ''' string.
    ''' </summary>
    Public Function GetMode(pMode As Integer) As String
        Dim ret As String = ""
        Select Case pMode
            Case 0
                ret = "無料版"
            Case 1
                ret = "制限解除版"
            Case 2
                ret = "設定モード"
            Case 3
                ret = "デバッグプレイモード"
        End Select
        Return ret
    End Function

    Public Sub ProtMaintenance()
        Dim msg As String = "現在メンテナンス中です。"
        m_frmShow.Show_fMsg(msg, 0, 0, -1, -1, "001", 0, "", 1, "")
    End Sub

    Public Function GetFlg_PMode() As Boolean
        Return zPMode >= 2
    End Function

    ''' <summary>
    ''' Swaps 0 and 1; side 2 would give -1.
    ''' </summary>
    Public Function GetESide(pPSide As Integer) As Integer
        Return 1 - pPSide
    End Function

    ''' <summary>
    ''' Each battle count adds 0.3 times its value, and even indices add another 0.2, so they weigh
    ''' 0.5. The total goes through m_Utility.rMinMax with 4 and FlMax2, then CInt rounds it.
    ''' Example: counts 10 and 10 at indices 0 and 1 give 5 + 3 = 8.
    ''' </summary>
    Public Function Ret_FLN() As Integer
        Dim cnt As Single
        Dim i As Integer
        For i = 0 To UBound(GC.A_BCnt)
            m_Utility.sKa(cnt, 0.3 * GC.A_BCnt(i))
            If i Mod 2 = 0 Then
                m_Utility.sKa(cnt, 0.2 * GC.A_BCnt(i))
            End If
        Next
        m_Utility.rMinMax(cnt, 4, FlMax2)
        Return CInt(cnt)
    End Function

    Public Sub Chk_SID_NannaraNext(ByRef rSID As Integer)
        ' Moves on only when the current stage is marked with B_CanDo 0 for the player side.
        If m_Data.SMst1(GC.PSide, rSID).B_CanDo = 0 Then NextSID(GC.PSide, rSID)
    End Sub

    ''' <summary>
    ''' Tries the five following stage ids, each wrapped by m_Math.reMod with 6; with rsi 4 an
    ''' ordinary modulo tries 5, 0, 1, 2, 3. It takes the first one on the side with B_CanDo 1 and
    ''' C_Hoyuu(2) above 0. When none qualifies, rsi keeps its value.
    ''' </summary>
    Public Sub NextSID(pSide As Integer, ByRef rsi As Integer)
        Dim i As Integer
        Dim sid As Integer = rsi
        For i = 1 To 5
            sid = CInt(m_Math.reMod(rsi + i, 6))
            With m_Data.SMst1(pSide, sid)
                If pSide = .A_Side And .B_CanDo = 1 And .C_Hoyuu(2) > 0 Then
                    rsi = sid
                    Exit For
                End If
            End With
        Next
    End Sub
End Module
