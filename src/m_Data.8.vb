' Declares the record structures kept by m_Data: masters for admirals, ranks, ships, stages,
' sides, planets, icons and growth types, plus fleet, unit and icon data for a game. Most have an
' Initialize method that only sizes array fields with ReDim. A new value therefore needs
' Initialize before its arrays are indexed, and scalar fields keep their defaults unless the
' method sets them. Several array sizes match loops in AMstSaiKeisan: the two commanders, the six
' equipment slots and the three-element stat arrays.
Partial Module m_Data

    ''' <summary>
    ''' Initialize(n) grows b to upper bound n with Preserve, keeping earlier entries, and
    ''' initializes only the new last element.
    ''' </summary>
    Public Structure ImportantPostDatbef 'ＭＳＴ重要役職データ
        Public b() As ImportantPostDat
        Public Sub Initialize(ByVal n As Integer)
            ReDim Preserve b(n)
            b(n).Initialize()
        End Sub
    End Structure
    Public Structure ImportantPostDat
        Public MinRank As Integer
        Public Joretsu As Integer
        Public Name As String
        Public AdUID As String
        Public by As Single
        Public by2 As Single
        ''' <summary>
        ''' Resets only AdUID, by and by2; MinRank, Joretsu and Name keep whatever they held.
        ''' </summary>
        Public Sub Initialize()
            AdUID = ""
            by = 0
            by2 = 0
        End Sub
    End Structure
    Public Structure AdmiralMst 'an Admiral Master
        'A
        Public A_UniID As String
        'B
        Public B_CanDo As Integer 'Flag
        Public B_UseCnt As Long '利用回数　ゲーム見生成時にアドミラルから参照する場合などに利用
        '*** 結婚等不整合の検出 ***
        Public ChkVar As Integer
        Public ChkDig As Long
        '*************************
        'C 生存状況 LivOrDead
        Public A_Side As Integer '0 before is img All alive Char
        Public A_GetArea As String '生まれ場所
        Public A_Name() As String 'Imi
        Public B_RankID() As Integer
        Public C_Credit() As Integer
        Public B_Com() As Integer
        Public B_Man() As Integer
        Public B_Int() As Integer
        Public B_Mob() As Integer
        Public B_Att() As Integer
        Public B_Def() As Integer 'powa
        Public C_Perusona As Integer
        Public C_Atb As Integer
        Public C_Gender As Integer
        'D optional
        Public D_GrowN As Integer
        Public D_GMEq() As String
        Public D_IcEqN() As Integer
        Public D_SSkill() As Single
        'E
        Public C_FaceFile As String 'img base aredo
        Public C_GetCnt As Integer
        Public C_GetPer As Single
        Public C_History As String
        'F_OldName
        Public iconD() As EquipIconUID
        ''' <summary>
        ''' The stat arrays get three elements: index 0 is the base, 1 the equipment bonus
        ''' AMstSaiKeisan writes, and 2 their sum. iconD has one entry per commander, and each
        ''' entry's IcUID still needs its own initiaalize call.
        ''' </summary>
        Public Sub Initialize()
            ReDim A_Name(1)
            ReDim B_RankID(1)
            ReDim C_Credit(1)
            ReDim B_Com(2)
            ReDim B_Man(2)
            ReDim B_Int(2)
            ReDim B_Mob(2)
            ReDim B_Att(2)
            ReDim B_Def(2)
            ReDim D_IcEqN(1)
            ReDim D_SSkill(5)
            ReDim iconD(1)
            ReDim D_GMEq(2)
            Dim i As Integer
            ' D_GMEq is a String array, so each -1 is stored as the text "-1".
            For i = 0 To UBound(D_GMEq)
                D_GMEq(i) = -1
            Next
        End Sub
    End Structure

    Public Structure EquipIconUID 'アドミラルに登録されるアイコンUUID
        Public IcUID() As String
        ''' <summary>
        ''' Six slots, indices 0 to 5, match the slot index j that AMstSaiKeisan also compares with
        ''' C_Fit.
        ''' </summary>
        Public Sub initiaalize()
            ReDim IcUID(5)
            Dim i As Integer
            For i = 0 To UBound(IcUID)
                IcUID(i) = ""
            Next
        End Sub
    End Structure
    Public Structure RankData
        Public A_Name As String
        Public B_Raise() As Long
        Public B_Salary() As Long 'salary
        Public C_CreDiv As Integer
        Public Sub Initialize()
            ReDim B_Raise(1)
            ReDim B_Salary(1)
        End Sub
    End Structure

    Public Structure ShipMst1 ' 軍艦
        'A
        Public A_ID As String
        'B
        Public B_CanDo As Integer
        Public A_Side As Integer
        Public A_Name As String
        Public C_Fleet() As Integer
        Public C_Cost() As Double
        Public C_Crew() As Long
        Public C_AtSp() As Integer
        Public C_Gene() As Integer
        Public C_Gyrate() As Integer
        Public C_RangeL() As Integer
        Public C_RangeS() As Integer
        Public C_Armor() As Integer
        Public Range() As RangeD
        Public D_Gene1() As Integer
        Public D_Gene2 As Integer
        Public D_Length As Single
        Public D_Width As Single
        Public D_Height As Single
        Public D_Weapon As String
        Public D_DFighter As Integer
        Public B_MID As Integer
        Public B_AtID As Integer
        Public C_File As String
        Public C_Hoyuu() As Long
        Public C_Info As String
        ''' <summary>
        ''' Every array gets three elements (upper bound 2); the scalar fields are left as they are.
        ''' </summary>
        Public Sub Initialize()
            ReDim C_Fleet(2)
            ReDim C_Cost(2)
            ReDim C_Crew(2)
            ReDim C_AtSp(2)
            ReDim C_Gene(2)
            ReDim C_Gyrate(2)
            ReDim C_RangeL(2)
            ReDim C_RangeS(2)
            ReDim C_Armor(2)
            ReDim Range(2)
            ReDim D_Gene1(2)
            ReDim C_Hoyuu(2)
        End Sub
    End Structure
    ''' <summary> 軍艦構造体 </summary>
    Public Structure ShipMst2 ' 軍艦
        'A
        Public A_ID As String
        Public A_Cnt As Integer
        Public A_Pos() As vXyz
        ''' <summary>
        ''' A_Pos gets pCnt + 1 elements because ReDim takes an upper bound; A_Cnt is not set here.
        ''' </summary>
        Public Sub Initialize(ByVal pCnt As Integer)
            ReDim A_Pos(pCnt)
        End Sub
    End Structure

    ''' <summary> ステージ構造体 </summary>
    Public Structure StageMst 'Stage
        Public A_Name As String
        Public A_Date As DateTime
        Public A_Pos As vXyz
        Public A_GoFl() As Integer 'じん営に配備する時のリスト
        Public B_Pos As vXyz
        Public Sub Initialize()
            ReDim A_GoFl(1)
        End Sub
    End Structure

    ''' <summary> 陣営構造体 </summary>
    Public Structure JinMst 'Stage
        Public A_Name As String
        Public B_SID() As Integer  'じん営に配備する時のリスト
        Public B_Pos() As vXyz '出発地
        ''' <summary>
        ''' Both lists get AssDMax elements, indices 0 to AssDMax - 1.
        ''' </summary>
        Public Sub Initialize()
            ReDim B_SID(AssDMax - 1)
            ReDim B_Pos(AssDMax - 1)
        End Sub
    End Structure

    Public Structure FleetData '艦　隊 新スペックです!!
        Public A_Side As Integer 'Sideは常に配列に保持するものではない
        Public A_FNo As Integer
        Public AUID() As String '配属されている部隊のGUIDが入る
        Public D_RDat As PosRout '行動すべき計算済みの位置座標-単位位置
        Public D_JHosei() As Single
        Public D_Hosei() As Single
        Public D_Credit As Long
        Public Fl_Int As Single 'たぶんエラー
        Public Fl_IntS As Single 'たぶんエラー
        Public Fl_Bel As Single 'たぶんエラー
        ''' <summary>
        ''' AUID gets six entries; D_JHosei is Single here but Integer in fFleetData.
        ''' </summary>
        Public Sub Initialize()
            ReDim AUID(5)
            ReDim D_JHosei(2)
            ReDim D_Hosei(5)
        End Sub
    End Structure
    Public Structure fFleetData '艦　隊 新スペックです!!
        Public A_Side As Integer 'Sideは常に配列に保持するものではない
        Public A_FNo As Integer
        Public AUID() As String '配属されている部隊のGUIDが入る
        Public D_RDat As PosRout '行動すべき計算済みの位置座標-単位位置
        Public D_JHosei() As Integer
        Public D_Hosei() As Single
        Public D_Credit As Long
        Public Fl_Int As Single 'たぶんエラー
        Public Fl_IntS As Single 'たぶんエラー
        Public Fl_Bel As Single 'たぶんエラー
        '(編集値)艦隊移動用
        Public UD() As UnitData '配置・配属を見る
        ''' <summary>
        ''' UD gets AssDMax entries, but those UnitData values are not initialized, so their arrays
        ''' stay Nothing until each one's Initialize runs.
        ''' </summary>
        Public Sub Initialize()
            ReDim AUID(5)
            ReDim D_JHosei(2)
            ReDim D_Hosei(5)
            ReDim UD(AssDMax - 1)
        End Sub
    End Structure

    Public Structure fAllocateData '所属部隊
        Public Dat() As UnitData
        Public Sub Initialize()
            ' Dat gets five entries, whose own arrays are left unsized.
            ReDim Dat(4)
        End Sub
    End Structure
    Public Structure UnitData '単位部隊　
        Public FID As Integer
        'A
        Public D_RDat As PosRout '行動すべき計算済みの位置座標-単位位置
        'B
        Public A_Side As Integer
        Public A_FNo As Integer '生存する艦隊No
        Public A_UNo As Integer '生存する部隊No
        Public A_rFNo As Integer '所属する艦隊No
        Public A_rUNo As Integer '所属する部隊No
        Public B_AtcNo As Integer '攻撃側位置No
        Public A_inID As Integer
        Public B_SID As Integer
        'C_Gene 遺伝子は提供側のものであり、ここでは提供側No,編成力、相対Posを見る
        Public D_Ships() As Long '隻数_P1
        Public C_AttackL As Integer '攻撃状態に使用するデータ
        Public C_AttackS As Integer '攻撃状態に使用するデータ
        Public C_Defense As Integer
        Public C_Mobility As Integer
        Public B_SpPow As Integer
        Public B_AttPow() As Long 'Ele,Spack
        Public B_ActPow() As Long 'Ele,Spack
        Public B_DecPow() As Single 'Ele,Spack
        Public B_TarID As Integer '攻撃すべきIDリスト
        Public B_RestPow As Integer '航続力
        'E
        Public A_ModeMove As Integer
        Public A_Auto As Single

        Public sDat() As ShipsData '歩兵データ

        'oVec -Obj Vector=
        Public oVec As ObjVec

        Public D_JHosei() As Integer

        '以下は描画系で使用
        'A
        Public E_KaifukuPer As String
        Public E_RepCnt As Long
        Public E_EneBeyFlg As Boolean '射程可
        Public E_LastPFlg As Boolean 'Let's BATTLE
        Public bKyori As Integer 'A到着までの距離
        ''' <summary>
        ''' sDat gets AssDMax entries; the attack, action and decrease power arrays each get two
        ''' elements.
        ''' </summary>
        Public Sub Initialize()
            ReDim D_Ships(2)
            ReDim B_AttPow(1)
            ReDim B_ActPow(1)
            ReDim B_DecPow(1)
            ReDim sDat(AssDMax - 1)
            ReDim D_JHosei(2)
        End Sub
    End Structure

    Public Structure PlanetMst 'Planet
        Public A_ID As Integer
        Public A_Name As String
        Public A_Spel As String
        Public D_Side As Integer
        Public A_NaID As Integer
        Public A_NaName As String
        Public Pos As vXyz
        Public r As Single
        Public bey() As Single 'bou-eiryoku
        Public Eco0 As Long 'gdp
        Public Eco1 As Long
        Public appR As Single
        Public KouroID() As Integer
        Public zPos As Single 'src =zu-kei
        Public Sub Initialize()
            ReDim bey(1)
        End Sub
        ''' <summary>
        ''' pN is untyped, so it arrives as Object; KouroID gets pN + 1 elements.
        ''' </summary>
        Public Sub Initialize2(ByVal pN)
            ReDim KouroID(pN)
        End Sub
    End Structure
    Public Structure IcGrowTypeMst 'アイコンの成長タイプ
        'A
        Public A_GTID As Integer
        Public A_Name As String
        '都市・施設・コンビナート
        Public p() As Single
        Public Sub Initialize()
            ' p gets nineteen values, indices 0 to 18.
            ReDim p(18)
        End Sub
    End Structure

    Public Structure IconMst '兵科　Infantry Type Master　種類格差　アイコンとして
        Public A_YID As Integer
        Public A_SyuID As String
        Public A_Name As String
        Public B_Cate As Integer
        Public B_Eq As Integer
        Public B_Dou() As String
        Public C_GetPer As Single
        'D Need pointo
        Public C_pCom() As Integer
        Public C_pMan() As Integer
        Public C_pInt() As Integer
        Public C_pMob() As Integer
        Public C_pAtt() As Integer
        Public C_pDef() As Integer
        Public A_Price As Long
        Public A_text As String
        Public A_mNo As String
        ''' <summary>
        ''' Each point array gets three zeroed entries. Index 0 holds the base value, and index 1 is
        ''' overwritten with the scaled value by AMstSaiKeisan.
        ''' </summary>
        Public Sub Initialize()
            ReDim C_pCom(2)
            ReDim C_pMan(2)
            ReDim C_pInt(2)
            ReDim C_pMob(2)
            ReDim C_pAtt(2)
            ReDim C_pDef(2)
            Dim i As Integer
            For i = 0 To UBound(C_pCom)
                C_pCom(i) = 0
                C_pMan(i) = 0
                C_pInt(i) = 0
                C_pMob(i) = 0
                C_pAtt(i) = 0
                C_pDef(i) = 0
            Next i
        End Sub
        Public Sub Initialize_B(ByVal pN)
            ReDim B_Dou(pN)
        End Sub
    End Structure

    Public Structure iConData
        Public A_UniID As String
        '最初からのStatus
        Public B_IM As IconMst
        '成長 1
        Public C_Lv() As Integer
        Public B_GT As IcGrowTypeMst
        Public GTby As Single
        Public C_Atb As Integer
        Public C_Fit As Integer
        Public D_InExp As Long '込められているExpで支払い中のEXP
        Public D_Baikyaku As Boolean
        ''' <summary> 使用済みーーEquipDataに登録されている </summary>
        Public D_SiyouZumi As Boolean
        ''' <summary> 一時保存フラグ </summary>
        Public e_chkM As Boolean
        ''' <summary>
        ''' C_Fit = -1 matches no slot 0 to 5, so a fresh icon earns no fit bonus. B_IM and B_GT are
        ''' not initialized here.
        ''' </summary>
        Public Sub Initialize()
            A_UniID = ""
            ReDim C_Lv(1)
            C_Fit = -1
        End Sub
    End Structure

    Public Structure RndInt
        Public Ui() As Object
        Public Sub Initialize(ByVal pN As Integer)
            ReDim Ui(pN)
        End Sub
    End Structure

    Public Structure IcImage
        Public img() As Image
        Public Sub Initialize(ByVal pN As Integer)
            ' Preserve keeps the images already stored when the array is resized to upper bound
            ' pN.
            ReDim Preserve img(pN)
        End Sub
    End Structure

    Public Structure AttributeMSt
        Public Name As String
        Public iAtbID As Integer
        Public iAtbName As String
        Public IntPts As Single
        Public BelPts As Single
    End Structure
    Public Structure RangeD
        Public RanPer As Single
        Public RanA5 As Integer
    End Structure

    Public Structure ShipsData 'いずれIcData?
        Public plat0 As Integer
        Public plat1 As Integer
        Public Armor0 As Long
        Public Armor1 As Long
    End Structure
    ''' <summary>開始終了</summary>
    Public Structure UiStEd
        Public st As Integer
        Public cnt As Integer
    End Structure
    Public Structure ffAlloDataBef
        Public FID As Integer
        ''' <summary> Rob index </summary>
        Public D_RDat As PosRout
        '*
        Public Now As vXyz 'PointP
        Public Ang As Single
        Public Midd As vXyz 'PointM
        Public Last As vXyz 'PointL
        Public LAng As Single
    End Structure
    Public Structure msg_data
        Public ID As String
        Public text As String
    End Structure
    Public Structure musicMst
        Public muCate As Integer
        Public muUID As String
        Public muName As String
    End Structure
End Module
