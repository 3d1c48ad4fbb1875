' Holds the program's global tables, the folder and file names they are read from, and the images
' used on screen, and loads all of them at startup. StartDataInit runs three steps in order:
' MainInitialize sets colours, limits and form metrics, AllMstRead fills the master and data
' tables and builds sorted lookup arrays from them, and GImgRead loads the images. Order matters:
' each lookup array is built only after its table is read, GFace_Read needs AMst, and GFBar_Set
' needs GBar and GBar2 already loaded. Images come from folders relative to the current directory.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module m_Data

    ''' <summary>
    ''' Folder names are relative paths, so they resolve against the current directory.
    ''' </summary>
    Public Const folAst = "ast"
    Public Const folBGa = "BGa"
    Public Const folFace = "Face"
    Public Const folSFace = "SaveFace"
    Public Const folGazo = "Gazo"
    Public Const folGrade = "Grade"
    Public Const folTurn = "Turn"
    Public Const folBom = "Bom"
    Public Const folCard = "Card"
    Public Const folIcon = "Icon"
    Public Const folPla = "Pla"
    Public Const folmusic = "Music"
    Public Const folse = "se"
    Public Const folTutoG = "TutoG"
    ''' <summary>
    ''' File names of the tables read by the Read* routines called from AllMstRead.
    ''' </summary>
    Private Const fRankmst = "RMst.dat"
    Private Const fSmst = "SMst.dat"
    Private Const fSmst2 = "SMst2.dat"
    Private Const fBmst = "BMst.dat"
    Public Const fJmst = "JMst.dat"
    Public Const fJMstA = "JMstA.dat"
    Private Const fAssMst = "AssMst.dat"
    Private Const fAlloMst = "AlloMst.dat"
    Private Const fPlamst = "PlaMst.dat"
    Private Const fAtbMst = "AtbMst.dat" '125b

    '以下は125c以降でも125bのアドミラル移転などのデータの上位互換性のため
    Private Const fIcMst = "IcMst.dat"
    Private Const fIcGrow = "IcGrow.dat"
    Private Const fHosei = "Hosei.dat"
    Private Const fmsg1 = "msg1.dat"

    Private Const fHlp = "hlp.dat"
    Private Const fIpMst = "IPMst.dat"
    Private Const fTuto = "Tuto.dat"
    Private Const fmuMst = "muMst.dat"
    Private Const fst2Mst = "st2Mst.dat"
    Public Const fJDatA = "JDatA.dat"
    Private Const fAssA = "AssA.dat"
    Private Const fAlloD = "AlloD.dat"
    Private Const fAlloA = "AlloA.dat"

    Private Const fADat = "ADat.dat"
    Private Const fSDat = "SDat.dat"
    Private Const fIcD = "IcDat.dat"
    Public Const f39_F = "39_F.dat"
    Public Const fAssFlD = "AssFlD.dat"
    Public Const fPlaDat = "PlaDat.dat"
    Public Const fIPDat = "IPDat.dat"
    ''' <summary>
    ''' Extension used for the face images read in GFace_Read.
    ''' </summary>
    Public Ff_Ext = ".jpg"
    ''' <summary>
    ''' Index constants; their names match the Mob, Att and Def groups also used by the bar images.
    ''' </summary>
    Public Const C_JHMob = 0, C_JHAtt = 1, C_JHDef = 2
    Public Const C_DIcKousyou = "001"
    Public Const C_DIcSeityou = "002"
    Public Const C_DIcKouseki = "003"
    Public Ff_dum = 9

#Region "基本データ型定義、データ宣言"

#Region "テーブルuMstの宣言"
    Public RMst() As RankData
    Public BMst() As StageMst
    Public JMst() As JinMst
    Public PlaMst() As PlanetMst

    Public iAtbMst() As AttributeMSt
    Public AtbMst() As AttributeMSt
    Public muMst() As musicMst

    Public IcMst() As IconMst
    Public IcGrow() As IcGrowTypeMst

    Public JDat() As JinMst
    Public IcDat() As iConData

#End Region
    Public IPMst(1) As ImportantPostDatbef
    Public AMst(0) As AdmiralMst
    Public SMst1(1, 5) As ShipMst1
    Public SMst2(1, 5) As ShipMst2


#End Region

#Region "データ定義"
    Public AssMst As New ArrayList 'AssMstはAssMst(sideID)型にしないこと　フォルト値を他と合わせるため
    Public AlloMst As New ArrayList
    Public HoseiMst(2, 6, 6) As Integer
    Public AssDat As New ArrayList
    Public AlloDat As New ArrayList

    Public fiFD(1, 4) As FleetData  'Initializeで必ず0にセットされる
    ''' <summary>
    ''' The third bound uses AssDMax, the same value InitData stores in AJMax(0), so side 0's unit
    ''' slots match its subordinate limit.
    ''' </summary>
    Public fiUD(1, 4, AssDMax - 1) As UnitData
    Public OpeAi() As String ' フリートの作戦行動　これは保存しない

    Public msgB() As msg_data
    Public MsArr() As sArray 'フリートの作戦行動　の名称表示用　そのユニットにセットされている行動　ソート
    Public Help() As msg_data
    Public HsArr() As sArray

    ''' <summary>
    ''' First index is the side (0 or 1); AllMstRead initialises the whole array once, then reads
    ''' each side's rows into it.
    ''' </summary>
    Public ffiFD(1, 17) As fFleetData
    Public ffiAlloD(1, 9) As fAllocateData

    Public FD() As FleetData
    Public UD() As UnitData

    Public UDi2() As Integer 'ユニットの選択ソート用
    Public UComi() As Integer

    Public UDst(1) As UiStEd
    Public FDst(1) As UiStEd
    Public UCoi0() As UiStEd 'Onlyを複数列で組んだ場合lowに使う


    Public UDRnd(1) As RndInt

    '以下の画像はFrm2で描かれて消される画像
    Public Const C_bbMax = 300
    Public bomD() As BombData
    Public beD() As BeamData
    Public beDRnd() As Object
    Public MisD() As MissileData
    Public MisDRnd() As Object
    Public AstD() As ObjVec
    Public TV() As ObjVec

    '以下はm_data以外の参照はない
    Public OpeCnt(1) As Integer 'オペレーション数　始まりが０

#End Region

#Region "GImage"

    Public GEmp As Image
    Public GFlag(,) As Image

    Public GShip(1, 5) As Image
    Public G_1Ship(2, 5) As Image
    Public GSCard(5) As Image
    Public G3dFl(1, 5) As Image

    Public GGrade(1, 15) As Image
    Public GLast(1, 5) As Image
    Public GShaFace(1, 9) As Image

    Public GSideM(1) As Image

    Public GBar(6, 1) As Image
    ''' <summary>
    ''' Row indices into GBar and GBar2 (0 to 6, matching their first dimension); GFBar_Set uses
    ''' them to pick rows.
    ''' </summary>
    Public C_BCom As Integer = 0
    Public C_BMan As Integer = 1
    Public C_BInt As Integer = 2
    Public C_BMob As Integer = 3
    Public C_BAtt As Integer = 4
    Public C_BDef As Integer = 5
    Public C_BBla As Integer = 6

    Public GBar2(6, 1) As Image
    Public GFBar(1, 5) As Image
    Public GFBar2(1, 5) As Image
    Public GAst() As Image
    ''' <summary>
    ''' Loaded when the module is first used, before StartDataInit runs, so the Turn folder must
    ''' already be reachable from the current directory at that point.
    ''' </summary>
    Public GArrow As Image = Image.FromFile(folTurn & "/w00.gif")
    Public GRout As Image = Image.FromFile(folTurn & "/w02_2.gif")
    Public GAt() As Image
    Public GFace() As Image
    Public Const BomAniMax = 6
    Public Const BomGMax = 4
    Public GBomb(4, 6) As Image
    Public GMis(1, 2) As Image
    Public G_Atb(5) As Image
    Public G_Abi(5) As Image

    Public AUIArr() As sArray
    Public IcMUIArr() As sArray
    Public IcDUIArr() As sArray
    Public AiIcArr() As sArray
    Public G_Pin(1) As Image
    Public GAsYa As Image
    Public GPla() As Image
    Public GIcon() As IcImage


#End Region

    ''' <summary>
    ''' Startup entry point; the order of the three calls is the dependency order described above.
    ''' </summary>
    Sub StartDataInit()
        MainInitialize()
        AllMstRead()
        GImgRead()
    End Sub

    '起動時に実行
    Sub MainInitialize()
        FlPropInit()
        AColorInit()
        JColorInit()
        beColorInit()
        ranColorInit()
        AbiColorInit()
        BlackNInit()
        ' Runs after all colour set-ups.
        InitData()
    End Sub

    '起動時に実行
    Sub InitData()
        ' All image paths in this module are relative, so they resolve against this same
        ' directory.
        MePath = Environment.CurrentDirectory
        '管理できる部下数をセット
        AJMax(0) = AssDMax
        ' Index 0 and 1 are the two sides; side 0 is limited by AssDMax, side 1 by a fixed 100.
        AJMax(1) = 100
        AddTMax(0) = 5
        AddTMax(1) = 999
        ReadDxy() 'テキストボックスの表示オフセットを読み込み
        ' Outer size minus client size gives the border and title bar thickness; for example,
        ' Width 300 and ClientSize.Width 284 give winSa.x = 16.
        winSa.x = f_Pass.Width - f_Pass.ClientSize.Width
        winSa.y = f_Pass.Height - f_Pass.ClientSize.Height
        ' Records fMsg's client size and OK button position as they are at startup.
        fmsgIni.y = fMsg.ClientSize.Height
        fmsgIni.x = fMsg.ClientSize.Width
        buOkLT.y = fMsg.buOk.Top

    End Sub

#Region "テーブルuMstの読み込み、保存"

    Sub AllMstRead()
#Region "基本データの読み込み"

        ReadeAstD()


        ReadRMst()
        ReadAMst(AMst, NAMstStartN)
        ReadAMst(AMst, NAMstStartN)
        ' Built here because AMst has just been read; it indexes admirals by A_UniID.
        CreateAUIDArray()
        ReadADat()

        ' Uses the icon IDs stored in AMst, so it must follow the AMst reads.
        CreateAiIcArray() 'アドミラルデータが作成されて作戦に組み込まれるものがこれだけ
        ReadShipMst1(SMst1)
        ReadSDat()
        ReadShipMst2()

        ReadBMst()
        ReadPlaMst()
        ReadPlaDat()

        ReadAttributeMSt()
        ReadJinMst()
        ReadJinDat(0) 'LS
        ReadJinDat(1) 'SS

        ReadHoseiMst()

        ReadAssMstG() '役職名と任命の条件
        ReadAssDataG()

        ReadIcMst()
        ' Must follow ReadIcMst because its keys come from IcMst.
        CreateIcMUIArray() 'アイコンIDが取得される配列
        ReadIcGrow()
        ReadIcDat()
        ' Must follow ReadIcDat because its keys come from IcDat.
        CreateIcDUIArr() 'アイコンIDが取得される配列

        AMstSaiKeisan(-1) 'ID変更は上でreaddatの時とFindID()を使うとき
        ReadHelpmsg()
        ReadIPMst()
        ReadIPDat()

        ' Clears the fleet table before each side's rows are read into it.
        ffFD_Initialize(ffiFD)
        ReadffFleetD(0, ffiFD)
        ReadffFleetD(1, ffiFD)

        ReadffAlloD(0, ffiAlloD)
        ReadffAlloD(1, ffiAlloD)
        ReadmuMst()
#End Region

    End Sub

#Region "テーブルuMst 等のクリエイト"


    ''' <summary>
    ''' Flattens every non-blank icon ID held by every admiral (two icon groups of six IDs each)
    ''' into AiIcArr, with .n keeping the AMst index, then sorts it. If no admiral has any icon ID,
    ''' AiIcArr remains a single default element.
    ''' </summary>
    Sub CreateAiIcArray() 'AMstにコピーする

        Dim cC As Long = 0
        Dim ttStr As String
        ReDim AiIcArr(0)
        For ui = 0 To UBound(AMst)
            For ip = 0 To 1
                For ipp = 0 To 5
                    ttStr = AMst(ui).iconD(ip).IcUID(ipp)
                    ' Trim makes entries that are only spaces count as empty, so they are skipped.
                    If Trim(ttStr) = "" Then Continue For
                    ' The array grows to index cC before each write, keeping the entries already
                    ' stored.
                    ReDim Preserve AiIcArr(cC)
                    With AiIcArr(cC)
                        .n = ui
                        .Value = ttStr
                    End With
                    sKa(cC, 1)
                Next
            Next
        Next

        ' After sorting, .n is the only link from an entry back to its admiral row.
        RndQuickSort(AiIcArr, LBound(AiIcArr), UBound(AiIcArr), True)

    End Sub

    ''' <summary>
    ''' Builds one entry per AMst row, with Value = A_UniID and n = row index, then sorts them.
    ''' After sorting, n still points to the row in AMst.
    ''' </summary>
    Sub CreateAUIDArray()
        ReDim AUIArr(UBound(AMst))
        For ui = 0 To UBound(AUIArr)
            With AUIArr(ui)
                .n = ui
                .Value = AMst(ui).A_UniID
            End With
        Next
        RndQuickSort(AUIArr, LBound(AUIArr), UBound(AUIArr), True)
    End Sub

    ''' <summary>
    ''' The key is A_YID followed directly by A_SyuID with no separator; for example, "A" and "B"
    ''' give "AB". n keeps the IcMst row.
    ''' </summary>
    Sub CreateIcMUIArray()
        ReDim IcMUIArr(UBound(IcMst))
        For ui = 0 To UBound(IcMUIArr)
            With IcMUIArr(ui)
                .n = ui
                .Value = IcMst(ui).A_YID & IcMst(ui).A_SyuID
            End With
        Next
        RndQuickSort(IcMUIArr, LBound(IcMUIArr), UBound(IcMUIArr), True)
    End Sub
    ''' <summary>
    ''' Same pattern as CreateAUIDArray, with one entry per IcDat row keyed by A_UniID.
    ''' </summary>
    Sub CreateIcDUIArr()
        ReDim IcDUIArr(UBound(IcDat))
        For ui = 0 To UBound(IcDUIArr)
            With IcDUIArr(ui)
                .n = ui
                .Value = IcDat(ui).A_UniID
            End With
        Next
        RndQuickSort(IcDUIArr, LBound(IcDUIArr), UBound(IcDUIArr), True)
    End Sub


#End Region

#Region "Folder直読み込み"

    ''' <summary>
    ''' Image.FromFile raises an exception if a file is missing; only GFace_Read checks for files
    ''' first. GBar_Read and GBar200_Read must run before GFBar_Set, which copies references out of
    ''' their arrays.
    ''' </summary>
    Sub GImgRead()
        GFlag_Read() 'フラッグを読み込み
        GShip_Read()
        G_1Ship_Read() '単体のWパワーアップ後の画像を読み込み
        GLast_Read() 'ターン終了アイコン
        GSideM_Read()
        GBar_Read() 'ステータスゲージ
        GBar200_Read()
        GFBar_Set()
        GAst_Read()
        GAt_Read() '攻撃内容
        GGrade_Read() '艦クラス
        GFace_Read() '艦長顔画像
        GBomb_Read()
        GMis_Read()
        GIcon_Read()
        G_Atb_Read()
        G_Abi_Read()
        GPin_Read()
        GAsYa_Read()
        GPla_Read()
    End Sub

    ''' <summary>
    ''' Loads 2 by 3 images named by both indices; for example, i = 1 and j = 2 gives
    ''' Turn/Missile12.gif.
    ''' </summary>
    Private Sub GMis_Read()
        For i = 0 To UBound(GMis, 1)
            For j = 0 To UBound(GMis, 2)
                GMis(i, j) = Image.FromFile(folTurn & "/Missile" & i & j & ".gif")
            Next
        Next
    End Sub
    ''' <summary>
    ''' Loads 5 by 7 images, the same sizes as BomGMax and BomAniMax; for example, b36.gif is
    ''' GBomb(3, 6).
    ''' </summary>
    Private Sub GBomb_Read()
        For i = 0 To UBound(GBomb, 1)
            For j = 0 To UBound(GBomb, 2)
                GBomb(i, j) = Image.FromFile(folBom & "/b" & i & j & ".gif")
            Next
        Next
    End Sub
    ''' <summary>
    ''' First loads generic faces by side (0 to 1) and number (0 to 9). Then gives each admiral a
    ''' face by trying Face, then SaveFace, then a generic face.
    ''' </summary>
    Private Sub GFace_Read()
        Dim fff As String
        'ビットマップの読み込み
        For i = 0 To UBound(GShaFace, 1)
            For j = 0 To UBound(GShaFace, 2)
                GShaFace(i, j) = Image.FromFile(folFace & "/" & i & RetStr0(j, 3) & Ff_Ext)
            Next
        Next

        ' One face per AMst row, at the same index.
        ReDim GFace(UBound(AMst))

        For i = 0 To UBound(GFace)
            fff = folFace & "/" & AMst(i).C_FaceFile
            If FileUmuChk(fff) Then
                GFace(i) = Image.FromFile(fff)
            Else
                fff = folSFace & "/" & AMst(i).C_FaceFile
                If FileUmuChk(fff) Then
                    GFace(i) = Image.FromFile(fff)
                Else
                    ' The generic face is chosen by side and by the last character of A_UniID,
                    ' which Option Strict Off converts to an integer; an ID ending in "7" on side
                    ' 1 gets GShaFace(1, 7). That character must be a digit 0 to 9 to fit the
                    ' second dimension.
                    GFace(i) = GShaFace(AMst(i).A_Side, Right(AMst(i).A_UniID, 1))
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads 2 by 16 images; the file name uses i and the two-character RetStr0 form of j.
    ''' </summary>
    Private Sub GGrade_Read()

        For i = 0 To 1
            For j = 0 To UBound(GGrade, 2)
                GGrade(i, j) = Image.FromFile(folGrade & "/Grade" & i & RetStr0(j, 2) & ".gif")
            Next
        Next
    End Sub
    Private Sub GAt_Read()
        ReDim GAt(2)
        For i = 0 To UBound(GAt)
            GAt(i) = Image.FromFile(folGazo & "/At" & i & ".gif")
        Next
    End Sub
    ''' <summary>
    ''' Column 0 is not read from a file; both sides share the single GEmp image there.
    ''' </summary>
    Private Sub GFlag_Read()
        ReDim GFlag(1, 10)
        For i = 0 To UBound(GFlag, 1)
            For j = 1 To UBound(GFlag, 2)
                ' + binds tighter than &, so i + 3 is added first: side 0 reads files starting f3
                ' and side 1 reads files starting f4. GShip uses f0 and f1.
                GFlag(i, j) = Image.FromFile(folTurn & "/f" & i + 3 & RetStr0(j, 3) & ".gif")
            Next
        Next
        GEmp = Image.FromFile(folTurn & "/emp.gif")
        GFlag(0, 0) = GEmp
        GFlag(1, 0) = GEmp
    End Sub
    ''' <summary>
    ''' GShip and G3dFl have the same bounds and are filled in the same loop.
    ''' </summary>
    Private Sub GShip_Read()

        For i = 0 To UBound(GShip, 1)
            For j = 0 To UBound(GShip, 2)
                GShip(i, j) = Image.FromFile(folTurn & "/f" & i & RetStr0(j, 2) & ".gif")
                G3dFl(i, j) = Image.FromFile(folGazo & "/3dfl" & i & j & ".gif")
            Next
        Next
    End Sub
    Private Sub G_1Ship_Read()

        For i = 0 To UBound(G_1Ship, 1)
            For j = 0 To UBound(G_1Ship, 2)
                G_1Ship(i, j) = Image.FromFile(folTurn & "/" & folfm & i & RetStr0(j, 2) & ".gif")
            Next
        Next
        ' Loads six card images, S plus the three-character RetStr0 form of i.
        For i = 0 To 5
            GSCard(i) = Image.FromFile(folCard & "/S" & RetStr0(i, 3) & ".gif")
        Next

    End Sub
    ''' <summary>
    ''' Rows 0 to 6 follow the C_B* constants; each row has two images (j = 0 and 1).
    ''' </summary>
    Private Sub GBar_Read()
        For i = 0 To UBound(GBar, 1)
            For j = 0 To UBound(GBar, 2)
                GBar(i, j) = Image.FromFile(folGazo & "/Bar" & i & j & ".gif")
            Next
        Next
    End Sub
    Private Sub GBar200_Read()
        For i = 0 To UBound(GBar2, 1)
            For j = 0 To UBound(GBar2, 2)
                GBar2(i, j) = Image.FromFile(folGazo & "/Bar2_" & i & j & ".gif")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Arranges the bar images into two rows of six: row 0 is Att, Man, Mob and Bla, and row 1 is
    ''' Def, Com, Int and Bla. Image is a reference type, so these are the same objects held in GBar
    ''' and GBar2. Any that are not yet loaded would be Nothing here.
    ''' </summary>
    Private Sub GFBar_Set()
        GFBar(0, 0) = GBar(C_BAtt, 0)
        GFBar(0, 1) = GBar(C_BAtt, 1)
        GFBar(0, 2) = GBar(C_BMan, 0)
        GFBar(0, 3) = GBar(C_BMan, 1)
        GFBar(0, 4) = GBar(C_BMob, 0)
        GFBar(0, 5) = GBar(C_BBla, 0)
        GFBar(1, 0) = GBar(C_BDef, 0)
        GFBar(1, 1) = GBar(C_BDef, 1)
        GFBar(1, 2) = GBar(C_BCom, 0)
        GFBar(1, 3) = GBar(C_BCom, 1)
        GFBar(1, 4) = GBar(C_BInt, 0)
        GFBar(1, 5) = GBar(C_BBla, 0)

        GFBar2(0, 0) = GBar2(C_BAtt, 0)
        GFBar2(0, 1) = GBar2(C_BAtt, 1)
        GFBar2(0, 2) = GBar2(C_BMan, 0)
        GFBar2(0, 3) = GBar2(C_BMan, 1)
        GFBar2(0, 4) = GBar2(C_BMob, 0)
        GFBar2(0, 5) = GBar2(C_BBla, 0)
        GFBar2(1, 0) = GBar2(C_BDef, 0)
        GFBar2(1, 1) = GBar2(C_BDef, 1)
        GFBar2(1, 2) = GBar2(C_BCom, 0)
        GFBar2(1, 3) = GBar2(C_BCom, 1)
        GFBar2(1, 4) = GBar2(C_BInt, 0)
        GFBar2(1, 5) = GBar2(C_BBla, 0)


    End Sub
    ''' <summary>
    ''' The loop bound comes from GLast's first dimension, which is 1, the same as GSideM's; it
    ''' loads mimgc0 and mimgc1.
    ''' </summary>
    Private Sub GSideM_Read()
        For i = 0 To UBound(GLast)
            GSideM(i) = Image.FromFile(folGazo & "/mimgc" & i & ".gif")
        Next
    End Sub

    ''' <summary>
    ''' Loads 2 by 6 turn icons named T, then the side, then RetStr0(j, 1).
    ''' </summary>
    Private Sub GLast_Read()
        For i = 0 To UBound(GLast, 1)
            For j = 0 To UBound(GLast, 2)
                GLast(i, j) = Image.FromFile(folTurn & "/T" & i & RetStr0(j, 1) & ".gif")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Loads 20 images; the path uses the literal "ast", the same text as folAst.
    ''' </summary>
    Private Sub GAst_Read()
        ReDim GAst(19)
        For i = 0 To UBound(GAst)
            GAst(i) = Image.FromFile("ast/Ast" & RetStr0(i, 2) & ".gif")
        Next
    End Sub
#End Region
#End Region
End Module
