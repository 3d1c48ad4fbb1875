' Edits where flying objects (stars, black holes, currents, asteroid belts, meteors, unnavigable
' zones) are placed on a stage map, and can also draw both sides' fleets and their routes.
' StartSettei must run first: it reads master and stage data, computes the scale factors lMeby and
' lMfby, and lays out the palette that every later drawing routine relies on. Mouse events on the
' palette iAst pick an object kind and edit its direction vector, mouse events on iMap add or
' delete objects in lmAstD, and the slider iLine picks a grid density. Each change redraws the map
' background through DispMap_BG_Bef, and the object list is saved to test slot "99" on close,
' reset and stage change.
Option Explicit On
Imports System.Drawing.Drawing2D


Public Class l_mapEdit

#Region "変数"
    ''' <summary>
    ''' Background image taken from iMap at start-up; DispMap_BG paints it under every redraw.
    ''' </summary>
    Dim MapBG As System.Drawing.Image
    ''' <summary>
    ''' Drag records for the map: element 0 holds the press and element 1 the latest pointer
    ''' position; Flg of element 0 is 1 while a button is held.
    ''' </summary>
    Dim drMP(1) As cDrug
    ''' <summary>
    ''' The same press/current pair for the palette picture box iAst.
    ''' </summary>
    Dim drAP(1) As cDrug

    ''' <summary>
    ''' Geometry of iAst filled by SetEnfromObj; its centre Ce is the origin subtracted when a
    ''' palette vector is stored.
    ''' </summary>
    Dim eiAst As PosEn

    ''' <summary>
    ''' Head point of the vector being edited on the palette, in iAst pixels, snapped and clamped by
    ''' KeisantAstP.
    ''' </summary>
    Dim tAstP As vXyz

    ''' <summary>
    ''' Map pixels per map unit, iMap width / 10000, so a 10000-unit map spans the control; lmAstD
    ''' positions are kept in map units and multiplied by this to draw.
    ''' </summary>
    Dim lMeby As Single '大きいほうの縮小率
    ''' <summary>
    ''' iMap width over the width of f_10First.iBFBack; stored fleet positions and the gauge scales
    ''' are multiplied by it.
    ''' </summary>
    Dim lMfby As Single '大きいほうの縮小率

    ''' <summary>
    ''' Draw scales for fleet markers: index 0 for ships, 1 for the end-point marker, 2 for route
    ''' dots.
    ''' </summary>
    Dim Gby As byNum                    'ゲージ設定

    ''' <summary>
    ''' Holds the three mode radio buttons rbSitu0–2 so they can be indexed by eGC.Situ.
    ''' </summary>
    Dim oBu(2) As Object

    ''' <summary>
    ''' Copy of drMP taken just before an add, so lmAstTuikaMaechk reads a stable pointer position.
    ''' </summary>
    Dim coPos(1) As cDrug               '座標記録用

    ''' <summary>
    ''' Radius in map units used both for right-click deletion and for the hover circle on the map.
    ''' </summary>
    Dim Delr As Single = 100            '削除の時のチェックサイズ
    Dim Selr As Single = 50             '選択判定範囲

    ''' <summary>
    ''' Values of eGC.Situ: 0 adds objects on the map, 1 selects.
    ''' </summary>
    Const C_Tuika = 0
    Const C_Sentaku = 1

    ''' <summary>
    ''' Size and centre of iMap in pixels; the centre is the tail of the arrow drawn in select mode.
    ''' </summary>
    Dim dMap As PosEn
    ''' <summary>
    ''' Units indexed by side (0–1), fleet (0–4) and unit (0–9); unit 0 is the lead unit whose
    ''' positions define the fleet route.
    ''' </summary>
    Dim lmUD(1, 4, 9) As UnitData
    ''' <summary>
    ''' Per side and fleet: six AUID entries from the assembly data and the route points built by
    ''' lmSetRoutData.
    ''' </summary>
    Dim lmFD(1, 4) As FleetData

    Dim d_A As PosEn                    '飛来物表示の間隔要素などの詰め込み
    ''' <summary>
    ''' Palette grid size in cells, 5 columns by 4 rows, set in cmbAstSet.
    ''' </summary>
    Dim dAx As PosEn
    Dim mdrflg As Boolean
    ''' <summary>
    ''' GID of the first placed object under the hover circle, or -1; iMap_MouseMove shows its name.
    ''' </summary>
    Dim clAstID As Integer

    Dim pr_P0 As vXyz                   '座標（一時的）
    Dim pr_wFlg As Boolean              '飛来物幅判定（一時的）

    ''' <summary>
    ''' Palette mode: 0 shows the kind grid and picks a kind on release, 1 shows the chosen kind
    ''' alone and edits its vector.
    ''' </summary>
    Public iACLN As Integer             '飛来物配置番号


    ''' <summary>
    ''' Number of slider steps; the iLine width divided by this gives the pixel length of one step.
    ''' </summary>
    Dim pr_Cnt As Integer = 7

    ''' <summary>
    ''' Flg is 1 while the left button drags the slider.
    ''' </summary>
    Dim Lflg As cDrug
    Dim LcntX As Integer                    'ライン単位長さX
    Dim LbyN As Integer

    ''' <summary>
    ''' Line number before the latest slider update; a change plays a sound.
    ''' </summary>
    Dim mLbN As Integer                 '前回のライン番号

#End Region

#Region "フォームロード"
    ''' <summary>
    ''' Saves only when the close is user-initiated; closes for any other reason skip the write.
    ''' </summary>
    Private Sub l_mapEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            Save_lMap()
        End If


    End Sub
    ''' <summary>
    ''' Writes the edited kind vectors and then stores lmAstD as test data under "99"; called before
    ''' every reload, reset or close so edits are kept.
    ''' </summary>
    Sub Save_lMap()
        Save_eAstD()                    '元データ保存
        Save_AstD("99", lmAstD)         '飛来物テストデータ配置

    End Sub
    ''' <summary>
    ''' Restores the controls from the shared settings in eGC; setting Checked from code raises
    ''' neither Click nor MouseUp, so the handlers that copy values back into eGC do not run here.
    ''' </summary>
    Sub ReseteGCData()
        cmbStageSet()                   'OK
        chkDispFleet.Checked = eGC.DispFl
        cmbSituSet()                    'OK
        chkAdd.Checked = eGC.RenAdd
        ChkAstAng.Checked = eGC.DispAngSp
        chkRGra.Checked = eGC.RGra
        chkRAng.Checked = eGC.RAng
        chkRSpeed.Checked = eGC.RSpeed
        chkLine.Checked = eGC.DispLine
        Disp_iLineBarDisp(eGC.LineN)
    End Sub
    ''' <summary>
    ''' Fills the six AUID values of every fleet from one comma-separated record, AssMst when
    ''' pAssFlg is nonzero; the visibility check comes last, so while the form is hidden record 10
    ''' of AssDat wins regardless of pSelI. Fields are side-major: index = side·30 + fleet·6 + slot,
    ''' so side 1, fleet 2, slot 3 reads field 30 + 12 + 3 = 45, and 60 fields are needed for
    ''' lmFD(1,4).
    ''' </summary>
    Sub lmSetAssData(ByVal pSelI As Integer, Optional ByVal pAssFlg As Integer = 0, Optional ByVal pExeFlg As Boolean = False)          '艦隊関連データ設定

        Dim itm() As String
        Dim i1, i2, i3, i4 As Integer
        Dim i As Integer = 0
        i1 = UBound(lmFD, 1)
        itm = AssDat(pSelI).ToString().Split(",")
        Dim j1, j2 As Integer

        If pAssFlg Then
            itm = AssMst(pSelI).ToString().Split(",")
        End If

        If Me.Visible = False Then          '初回表示時処理
            itm = AssDat(10).ToString.Split(",")
        End If

        i2 = UBound(lmFD, 2)

        For j1 = 0 To i1
            For j2 = 0 To i2
                For i3 = 0 To 5
                    lmFD(j1, j2).AUID(i3) = itm(j1 * (i2 + 1) * 6 + j2 * 6 + i3)
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Loads unit data for a stage from AlloDat, or AlloMst when pAlloFlg is nonzero. Each stage
    ''' owns ten consecutive records starting at pSelI·10, one per side and fleet taken side-major,
    ''' so stage 2, side 1, fleet 3 uses record 20 + 5 + 3 = 28. A record holds its ten units one
    ''' after another, with i4 as the field cursor that sKa steps after every read; routes are
    ''' rebuilt for all fleets at the end.
    ''' </summary>
    Sub lmSetAlloData(ByVal pSelI As Integer, Optional ByVal pAlloFlg As Integer = 0)


        Dim itm() As String
        Dim i1, i2, i3, i4 As Integer
        Dim i As Integer = pSelI * 10

        UD_Initialize(lmUD)

        For i1 = 0 To UBound(lmUD, 1)
            For i2 = 0 To UBound(lmUD, 2)
                itm = AlloDat(i).ToString().Split(",")
                If pAlloFlg Then
                    itm = AlloMst(i).ToString().Split(",")
                End If

                i4 = 0
                For i3 = 0 To UBound(lmUD, 3)

                    'ＩＤ（対空スキル）
                    lmUD(i1, i2, i3).B_AtcNo = itm(i4) : sKa(i4, 1)

                    lmUD(i1, i2, i3).D_Ships(0) = itm(i4) : sKa(i4, 1)
                    'Ｂ_SID（種類（無人機・輸送船 ）
                    lmUD(i1, i2, i3).B_SID = itm(i4) : sKa(i4, 1)
                    ' Drawing looks up ship images by oVec.GID, so it mirrors the type just read
                    ' into B_SID.
                    lmUD(i1, i2, i3).oVec.GID = lmUD(i1, i2, i3).B_SID
                    ' For the first three units the ship count comes from the ship master for this
                    ' side and type, replacing the field read above, and D_Ships(1) starts equal
                    ' to it.
                    If i3 < 3 Then
                        lmUD(i1, i2, i3).D_Ships(0) = SMst1(i1, lmUD(i1, i2, i3).B_SID).C_Fleet(0)
                        lmUD(i1, i2, i3).D_Ships(1) = lmUD(i1, i2, i3).D_Ships(0)
                    End If
                    ''座標データ挿入（初期位置）
                    lmUD(i1, i2, i3).oVec.Vec.Now.x = itm(i4) : sKa(i4, 1)
                    lmUD(i1, i2, i3).oVec.Vec.Now.y = itm(i4) : sKa(i4, 1)
                    ''向きデータ挿入（初期位置）
                    lmUD(i1, i2, i3).oVec.Vec.Ang = itm(i4) : sKa(i4, 1)
                    ''座標データ挿入（艦首）
                    lmUD(i1, i2, i3).oVec.Vec.Midd.x = itm(i4) : sKa(i4, 1)
                    lmUD(i1, i2, i3).oVec.Vec.Midd.y = itm(i4) : sKa(i4, 1)
                    ''向きデータ挿入（艦首）
                    lmUD(i1, i2, i3).oVec.Vec.MidAng = itm(i4) : sKa(i4, 1)

                    ''座標データ挿入（中間）
                    lmUD(i1, i2, i3).oVec.Vec.Last.x = itm(i4) : sKa(i4, 1)
                    lmUD(i1, i2, i3).oVec.Vec.Last.y = itm(i4) : sKa(i4, 1)
                    ''向きデータ挿入（中間）
                    lmUD(i1, i2, i3).oVec.Vec.LAng = itm(i4) : sKa(i4, 1)

                    '座標データ挿入（相対座標）
                    lmUD(i1, i2, i3).oVec.Vec.relPos.x = itm(i4) : sKa(i4, 1)
                    lmUD(i1, i2, i3).oVec.Vec.relPos.y = itm(i4) : sKa(i4, 1)

                    ' A zero or negative relative x means no offset was stored; the unit then
                    ' takes the default formation offset for its slot from JMst(0).
                    If lmUD(i1, i2, i3).oVec.Vec.relPos.x <= 0 Then
                        lmUD(i1, i2, i3).oVec.Vec.relPos = JMst(0).B_Pos(i3)
                    End If
                    ' Stored coordinates are relative to f_10First.iBFBack; scaling by lMfby
                    ' converts them to iMap pixels, which is why setZeroNum must run first.
                    sJoPos(lmUD(i1, i2, i3).oVec.Vec.Now, lMfby)
                    sJoPos(lmUD(i1, i2, i3).oVec.Vec.Midd, lMfby)
                    sJoPos(lmUD(i1, i2, i3).oVec.Vec.Last, lMfby)
                    sJoPos(lmUD(i1, i2, i3).oVec.Vec.relPos, lMfby)

                Next                'ユニットデータ挿入
                ' Moves to the next fleet's record.
                sKa(i, 1)
            Next                        '旗艦・随伴の数
        Next

        lmSetRoutData()

    End Sub
    ''' <summary>
    ''' Builds an 11-point route (Pos 0–10) for each fleet from the lead unit's start, middle and
    ''' end points, plus the heading between consecutive points. A clSide or clFNo of -1 covers all
    ''' sides or fleets; any other value limits the rebuild to that one.
    ''' </summary>
    Private Sub lmSetRoutData(Optional ByVal clSide As Integer = -1, Optional ByVal clFNo As Integer = -1)

        '艦隊ルート設定
        '艦隊位置中間地点  ＋
        '艦隊位置中間地点→艦長位置 ＋　艦隊最前衛-卯最後尾２直線の場合-->曲線に
        '艦隊最前衛-卯最後尾２直線
        '艦隊前方拡張　５００ｍ延長　終了点
        '艦隊最後方延長　５００ｍ延長　開始点
        Dim tP As vXyz
        Dim i1, i2, i3, i4 As Integer
        Dim j1, j2, j3 As Integer
        Dim l3 As Single
        Dim l4 As Single
        Dim Lx As Single

        i1 = 0
        i2 = UBound(lmFD, 1)
        i3 = 0
        i4 = UBound(lmFD, 2)

        If clSide > -1 Then
            i1 = clSide     '0
            i2 = clSide     '0
        End If

        If clFNo > -1 Then
            i3 = clFNo      '1
            i4 = clFNo      '1
        End If

        FD_Initialize(lmFD)

        For j1 = i1 To i2
            For j2 = i3 To i4
                lmFD(j1, j2).D_RDat.Pos(0) = lmUD(j1, j2, 0).oVec.Vec.Now        '始点
                lmFD(j1, j2).D_RDat.Pos(5) = lmUD(j1, j2, 0).oVec.Vec.Midd       '艦長位置(中間地点　おおむね艦首)
                lmFD(j1, j2).D_RDat.Pos(10) = lmUD(j1, j2, 0).oVec.Vec.Last      '終了点（艦の中部 おおむね艦尾位置)

                ' tP is the midpoint of the straight line from start to end.
                tP.x = (lmFD(j1, j2).D_RDat.Pos(0).x + lmFD(j1, j2).D_RDat.Pos(10).x) * 0.5
                tP.y = (lmFD(j1, j2).D_RDat.Pos(0).y + lmFD(j1, j2).D_RDat.Pos(10).y) * 0.5

                ' Both branches give l3 = 2·Pos(5).x − tP.x, the midpoint mirrored through Pos(5);
                ' with that control value a quadratic Bézier from start to end passes through
                ' Pos(5) at its halfway step. Example: start 0, end 100, Pos(5) 70 gives tP 50 and
                ' l3 90, and 0.25·0 + 0.5·90 + 0.25·100 = 70.
                If tP.x > lmFD(j1, j2).D_RDat.Pos(5).x Then
                    l3 = lmFD(j1, j2).D_RDat.Pos(5).x - Math.Abs(tP.x - lmFD(j1, j2).D_RDat.Pos(5).x)
                Else
                    l3 = lmFD(j1, j2).D_RDat.Pos(5).x + Math.Abs(tP.x - lmFD(j1, j2).D_RDat.Pos(5).x)
                End If

                If tP.y > lmFD(j1, j2).D_RDat.Pos(5).y Then
                    l4 = lmFD(j1, j2).D_RDat.Pos(5).y - Math.Abs(tP.y - lmFD(j1, j2).D_RDat.Pos(5).y)
                Else
                    l4 = lmFD(j1, j2).D_RDat.Pos(5).y + Math.Abs(tP.y - lmFD(j1, j2).D_RDat.Pos(5).y)
                End If

                ' Samples GetSprine at steps 0–10 of 10 for x and y separately, then clamps each
                ' point into iMap. Pos(0) is overwritten at step 0, so later steps read the
                ' recomputed, clamped start, while Pos(10) is read before its own overwrite at
                ' step 10.
                For j3 = 0 To 10
                    Lx = GetSprine(j3, lmFD(j1, j2).D_RDat.Pos(0).x, l3, lmFD(j1, j2).D_RDat.Pos(10).x, 10)
                    lmFD(j1, j2).D_RDat.Pos(j3).x = Lx
                    Lx = GetSprine(j3, lmFD(j1, j2).D_RDat.Pos(0).y, l4, lmFD(j1, j2).D_RDat.Pos(10).y, 10)
                    lmFD(j1, j2).D_RDat.Pos(j3).y = Lx
                    InAreaInPos(lmFD(j1, j2).D_RDat.Pos(j3), iMap, 5, 1)
                Next
                ' neAng(j3) is the heading from point j3 to j3+1; the last point has no successor,
                ' so it takes the lead unit's LAng.
                For j3 = 0 To 9
                    xy1_2toAngleNomi_Pos(lmFD(j1, j2).D_RDat.Pos(j3), lmFD(j1, j2).D_RDat.Pos(j3 + 1), lmFD(j1, j2).D_RDat.neAng(j3))
                Next
                lmFD(j1, j2).D_RDat.neAng(10) = lmUD(j1, j2, 0).oVec.Vec.LAng
                ' The lead unit's middle heading follows the route at its centre point.
                lmUD(j1, j2, 0).oVec.Vec.MidAng = lmFD(j1, j2).D_RDat.neAng(5)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Start-up sequence whose order matters: setZeroNum sets the scales that lmSetAlloData
    ''' multiplies by, master data is read before the stage records taken from it, and cmbAstSet
    ''' lays out the palette cells before Disp_iAstWaku frames them.
    ''' </summary>
    Sub StartSettei()

        ReadeAstD()

        setZeroNum()                            'OK
        ' Filling cmbStage here raises SelectedIndexChanged while the form is still hidden, so
        ' that handler only records the stage.
        ReseteGCData()                          'OK
        ReadAlloDataG()                         'OK　全体データの読み込み　マスター
        lmSetAlloData(eGC.SelStage)             'OK　小隊データの読み込み　ＩＤデータと配置の順番データ
        ReadAssDataG()                          'OK　艦隊データの読み込み　マスター
        lmSetAssData(eGC.SelStage, 0)           'OK　標準艦隊配置データにて設定	艦隊メンバーの数と追加番号
        ReadAstD_Bef("99")                      '飛来物情報格納データにテスト用データを読み込み
        Copy_AstDtolmAstD(AstD, lmAstD)            '飛来物情報格納データをlmAstDにコピー
        BGRandom(iMap)                          　'初期背景配置
        MapBG = iMap.BackgroundImage             '背景
        linfo.Image = MapBG
        cmbAstSet()                             　'初期化時点で飛来物データの設定を行う                         'OK
        Disp_iAstWaku()                         　'飛来物枠表示
        DispMap_BG_Bef(eGC.LineN)

    End Sub
    Sub setZeroNum()

        ' eby is the inverse of lMeby, map units per pixel.
        eby = 10000 / iMap.ClientSize.Width         '10.375

        ' Integer pixel length of one slider step; e.g. a 350-pixel slider gives 50.
        LcntX = iLine.ClientSize.Width / pr_Cnt

        SetEnfromObj(eiAst, iAst)                   'OK

        ' E.g. a 964-pixel map gives lMeby 0.0964, so an object at x = 5000 draws near pixel 482.
        lMeby = (iMap.ClientSize.Width / 10000)     'OK
        lMfby = iMap.ClientSize.Width / f_10First.iBFBack.ClientSize.Width

        ' lmAstD always keeps at least one element; GID -1 marks a free slot that lmAstTuikaMaechk
        ' may reuse.
        ReDim lmAstD(0)             'OK　飛来物全体ユニット配列の初期化
        lmAstD(0).oID = 1           'OK　飛来物データID　１で初期化
        lmAstD(0).GID = -1          'OK　使われていない状態をマイナス１で表現する
        SelAstI = 0                 'OK　飛来物小隊データの配置番号0(恒星）にて初期化

        With dMap
            .WH.x = iMap.ClientSize.Width
            .WH.y = iMap.ClientSize.Height

            .Ce.x = .WH.x * 0.5
            .Ce.y = .WH.y * 0.5
        End With

        Gby.Initialize()

        '                       最大    最小
        Gby.fby(0) = 0.1 * lMfby : Gby.sby(0) = 0.075 * lMfby
        Gby.fby(1) = 0.15 * lMfby : Gby.sby(1) = 0.1 * lMfby
        Gby.fby(2) = 0.2 * lMfby   : Gby.sby(2) = 0.1 * lMfby

    End Sub
    ''' <summary>
    ''' Adds one entry per map in BMst, numbered from 1, then selects the saved stage.
    ''' </summary>
    Sub cmbStageSet()
        Dim i As Integer
        For i = 0 To UBound(BMst)                                   'OK　マップを日付順に一覧にする　
            cmbStage.Items.Add((i + 1) & " " & BMst(i).A_Name)      '表示は連番
        Next
        cmbStage.SelectedIndex = eGC.SelStage
    End Sub
    ''' <summary>
    ''' Finds the radio buttons by name inside panSitu and marks the saved mode.
    ''' </summary>
    Sub cmbSituSet()

        Dim i As Integer
        For i = 0 To UBound(oBu)
            oBu(i) = panSitu.Controls("rbSitu" & i)
        Next
        oBu(eGC.Situ).checked = True        'OK　ステージセレクトコンボボックスにて選択されたデータの状態を呼び出す　状態0-2（追加-選択-変更）
        oBu(eGC.Situ).backcolor = Color.Pink

    End Sub
    ''' <summary>
    ''' Draws the palette overlay: a thin frame on the cell under the pointer and a red frame on the
    ''' selected kind. Kind n sits at column n Mod 5, row n \ 5, so kind 7 is at column 2, row 1.
    ''' </summary>
    Sub Disp_iAstWaku()
        Dim iBF As Bitmap = New Bitmap(iAst.ClientSize.Width, iAst.ClientSize.Height)

        g = Graphics.FromImage(iBF)
        p = New Pen(Color.MistyRose, 1)

        Dim t1 As vXyz
        Dim t2 As vXyz
        ' The cell origin from reCutN is inset one pixel and the frame shrunk by two, so it stays
        ' inside the grid lines.
        t1.x = reCutN(drAP(1).Pos.x, d_A.WH.x, 0) + 1                'OK
        t1.y = reCutN(drAP(1).Pos.y, d_A.WH.y, 0) + 1

        t2.x = d_A.WH.x - 2
        t2.y = d_A.WH.y - 2

        comSimpleWaku_Bef(g, t1, t2)

        If SelAstI > -1 Then
            p.Color = Color.Red
            t1.x = (SelAstI Mod dAx.WH.x) * d_A.WH.x
            t1.y = (SelAstI \ dAx.WH.x) * d_A.WH.y
            comSimpleWaku_Bef(g, t1, d_A.WH)
        End If

        iAst.Image = iBF
    End Sub
    ''' <summary>
    ''' Lays out and draws the palette: cell size is the control size over 5 columns and 4 rows, and
    ''' each GAst image is drawn in its cell with an arrow for the kind's vector. The d_A and dAx
    ''' values set here are used later by the hit test in iAst_MouseUp and by Disp_iAstWaku.
    ''' </summary>
    Sub cmbAstSet()

        dAx.WH.x = 5
        dAx.WH.y = 20 \ dAx.WH.x

        d_A.LT = dPos
        d_A.WH.x = iAst.ClientSize.Width / dAx.WH.x
        d_A.WH.y = iAst.ClientSize.Height / dAx.WH.y
        d_A.Ce.x = d_A.WH.x * 0.5
        d_A.Ce.y = d_A.WH.y * 0.5


        Dim p1 As vXyz
        Dim p2 As vXyz
        Dim pc As Single

        Dim iBF As Bitmap = New Bitmap(iAst.ClientSize.Width, iAst.ClientSize.Height)

        g = Graphics.FromImage(iBF)
        p = New Pen(Color.DimGray, 1)

        ' Both line loops run over 0–4, one line at the left or top edge of each column or row.
        For pc = 0 To dAx.WH.x - 1
            p1.x = pc * d_A.WH.x
            p1.y = 0
            p2.x = pc * d_A.WH.x
            p2.y = iAst.ClientSize.Height
            Com_Line(g, p, p1, p2)
        Next

        For pc = 0 To dAx.WH.x - 1
            p1.x = 0
            p1.y = pc * d_A.WH.y
            p2.x = iAst.ClientSize.Width
            p2.y = pc * d_A.WH.y
            Com_Line(g, p, p1, p2)
        Next

        Dim p0 As vXyz
        Dim tA As vXyz
        Dim tAc As vXyz
        Dim taR As Single
        Dim nX, nY As Integer
        Dim tp1 As vXyz
        Dim i As Integer

        p0 = d_A.WH

        p.Color = Color.Yellow
        p.EndCap = LineCap.ArrowAnchor

        For i = 0 To UBound(GAst)                                   'OK

            tA.x = GAst(i).Width
            tA.y = GAst(i).Height

            tAc = tA
            taR = 1


            ' Fits the longer side into the cell: first half size, then, if still too large, an
            ' exact fit. E.g. a 300×120 image in a 50-pixel cell: half is 150, still too big, so
            ' taR = 50/300 ≈ 0.167, and the image is drawn at 90 % of that.
            If tA.x > tA.y Then
                If tAc.x > p0.x Then
                    taR = 0.5
                    tAc = fJoPos(tA, taR)
                End If
                If tAc.x > p0.x Then
                    taR = p0.x / tA.x
                    tAc = fJoPos(tA, taR)
                End If
            Else
                If tAc.y > p0.y Then
                    taR = 0.5
                    tAc = fJoPos(tA, taR)
                End If
                If tAc.y > p0.y Then
                    taR = p0.y / tA.y
                    tAc = fJoPos(tA, taR)
                End If
            End If

            nX = i Mod dAx.WH.x
            nY = i \ dAx.WH.x
            tp1.x = nX * d_A.WH.x + d_A.Ce.x                        'OK
            tp1.y = nY * d_A.WH.y + d_A.Ce.y

            GDraw_Custam_Pos(g, tp1, GAst(i), taR * 0.9, False)
            ' The vector arrow starts at the cell centre and uses factor 0.2 of the kind's vector.
            p2 = fKaPos(tp1, eAstM(i).vect, 0.2)
            Com_SimpleLine(g, p, tp1, p2, dPos, dPos)
        Next

        iAst.BackgroundImage = iBF
    End Sub
    ''' <summary>
    ''' Display name for a kind index. Families add full-width letters counted from the family's
    ''' first index, so 8 gives the small-meteor name with the third letter; an index outside 0–19
    ''' returns an empty string.
    ''' </summary>
    Public Function reNameAst(ByVal pi As Integer) As String
        Dim st As String = ""
        Select Case pi
            Case 0
                st = "恒星"
            Case 1
                st = "ブラックホール"
            Case 2 To 3
                st = "潮流" & Chr(Asc("Ａ") + pi - 2)
            Case 4 To 5
                st = "小惑星帯" & Chr(Asc("Ａ") + pi - 4)
            Case 6 To 11
                st = "隕石小" & Chr(Asc("Ａ") + pi - 6)
            Case 12
                st = "大隕石"
            Case 13 To 18
                st = "隕石 硬" & Chr(Asc("Ａ") + pi - 13)
            Case 19
                st = "航行不能宙域"
        End Select
        Return st
    End Function

#End Region

#Region "画面部品"
    ''' <summary>
    ''' Starts a map drag; Flg 1 allows continuous adding in MouseMove.
    ''' </summary>
    Private Sub iMap_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iMap.MouseDown

        drMP(0).Flg = 1

        SetClDr(drMP(0), e)
        SetClDr(drMP(1), e)
        TesDispTest(drMP, linfo, "Map")
    End Sub

    ''' <summary>
    ''' Runs on every pointer move, pressed or not: it redraws the hover overlay and shows the
    ''' object count and the name of the first hovered object.
    ''' </summary>
    Private Sub iMap_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iMap.MouseMove
        Dim str As String

        SetClDr(drMP(1), e)

        comDispiMapImage(e.Button)

        Dim cn As Long
        cn = reCount(lmAstD)                                                                              'OK　lmAstd内（配置オブジェクトの個数）
        stKa(str, "オブジェクト数　" & cn & "個" & NL(1))       '0004           'OK　個数の表示

        If clAstID > -1 Then
            stKa(str, eAstM(clAstID).Name)                      'OK　飛来物名称の表示

        End If
        linfo.Text = str

        ' With no button held the drag flag is cleared, so continuous adding needs a fresh press.
        If e.Button = Windows.Forms.MouseButtons.None Then
            drMP(0).Flg = 0
        Else

            Select Case eGC.Situ
                Case C_Tuika
                    ' In add mode with continuous add on, objects are placed while dragging, at a
                    ' rate limited by reTiming(5); the collision check in lmAstTuikaMaechk keeps
                    ' them from stacking on placed ones.
                    If eGC.RenAdd And drMP(0).Flg = 1 Then              'OK　初期状態で
                        CopycDrugArr(drMP, coPos)                       'OK　長押しにて連続に追加する（前回の配置からの距離の計算）
                        If reTiming(5) Then                             'OK　無駄にプロセスを使わないためのタイミング計算（240/秒) 各設定値は/フォーム/reTimeing処理
                            lmAstTuikaMaechk(e.Button)                  'OK　追加可能であれば追加
                            DispMap_BG_Bef(eGC.LineN)                   '背景追加
                        End If
                    End If
                Case C_Sentaku

                    '処理未実施
            End Select

            TesDispTest(drMP, linfo, "Map")

            mdrflg = False
        End If
    End Sub
    ''' <summary>
    ''' Chooses the graphic ID for a new object. With random graphics off the palette index is
    ''' returned unchanged; otherwise a random member of its family is drawn from 2–3, 4–5, 6–11 or
    ''' 13–18, while 0, 1, 12 and 19 stay fixed. rRndCI receives the span and the base, e.g. index 8
    ''' passes 5 and 6.
    ''' </summary>
    Function lmGetGID(ByVal pID As Integer) As Integer
        Dim Lid As Integer = pID
        Dim Lb1 As Integer
        Dim Lb2 As Integer

        'マップの景観が変わる毎に飛来物はランダムに選択される

        If eGC.RGra Then

            Select Case pID
                Case 0 To 1, 12, 19
                    Lb1 = pID
                    Lb2 = pID
                Case 2 To 3
                    Lb1 = 2
                    Lb2 = 3
                Case 4 To 5
                    Lb1 = 4
                    Lb2 = 5
                Case 6 To 11
                    Lb1 = 6
                    Lb2 = 11
                Case 13 To 18
                    Lb1 = 13
                    Lb2 = 18
                Case Else
                    Lb1 = pID
                    Lb2 = pID
            End Select

            Lid = rRndCI(Lb2 - Lb1, Lb1)

        End If

        Return Lid

    End Function
    ''' <summary>
    ''' Collision radius taken from the image: 40 % of its shorter side, e.g. a 100×60 image gives
    ''' 24.
    ''' </summary>
    Function lmGetr(ByVal pAstID As Integer) As Single
        Dim tImg As System.Drawing.Image

        tImg = GAst(pAstID)

        lmGetr = Get_AorB(tImg.Width, tImg.Height, "small") * 0.5 * 0.8

        tImg = Nothing

    End Function

    ''' <summary>
    ''' Adds or deletes an object at the copied pointer position coPos(1). Left button: the new
    ''' object gets a graphic, a radius from lmGetr and a speed from the kind's vector, and if it
    ''' overlaps any placed object nothing is added; the error sound plays only when continuous add
    ''' is off, so a drag stays quiet. Right button: the radius becomes Delr, every overlapping
    ''' object is freed by setting GID to -1, and the method returns.
    ''' </summary>
    Sub lmAstTuikaMaechk(ByVal peBu As Object)

        Dim tAstD As ObjVec
        Dim pid As Boolean
        Dim Lb As Boolean
        Dim tP As vXyz
        Dim tN As vXyz
        Dim i As Integer
        Dim l3 As Integer


        Select Case peBu
            Case Windows.Forms.MouseButtons.Left
            Case Windows.Forms.MouseButtons.Right
        End Select

        tAstD.oID = 1                                                                                       'OK
        tAstD.GID = lmGetGID(SelAstI)                                                                       'OK　選択された画像ＩＤにてIDを統合し（隕石）ランダムにＩＤを選択する
        ' Dividing by lMeby converts pointer pixels to map units.
        tAstD.Vec.Now = fJoPos(coPos(1).Pos, 1 / lMeby)                                                     'OK
        tAstD.Vec.r = lmGetr(tAstD.GID)                                                                     'OK

        tP = eAstM(SelAstI).vect
        tN = lmGetmAng(tP)                                                                                  'OK　FPSの逆読みにて逆算　飛来物の設定乖離　360を超える数を360以下にて設定　戻り値は乖離補正後の値と計算された角速度（周期を出すための係数3.6が入った戻り値）なので変換（3.6で割る）
        tAstD.Vec.d = lmGetSpeed(tN)                                                                        'OK

        If peBu = Windows.Forms.MouseButtons.Right Then
            tAstD.Vec.r = Delr
        End If

        Lb = False
        l3 = -1

        For i = 0 To UBound(lmAstD)                                                                         'OK　lmAstD(外枠）にて開始
            If lmAstD(i).GID <> -1 Then                                                                     'OK
                pid = ChkCircleColli(tAstD.Vec, lmAstD(i).Vec)                                              '既に配置されている衝突範囲
                If pid Then
                    Lb = True
                    If peBu = Windows.Forms.MouseButtons.Right Then
                        lmAstD(i).GID = -1                                                                  'OK
                    Else
                        If eGC.RenAdd = False Then
                            se_Qui("002", 1)
                            Exit Sub
                        End If
                        Exit Sub                                                                            'チェック計算の終了
                    End If
                End If
            Else
                If l3 = -1 Then
                    l3 = i                                          '空き要素の検索
                End If
            End If
        Next

        If peBu = Windows.Forms.MouseButtons.Right Then Exit Sub

        ' The first free slot found is reused; when there is none the array grows by 50, the new
        ' slots are marked free and the object goes into the first of them. E.g. with one used
        ' element UBound is 0, the array grows to 50 and the object lands at index 1, leaving 2–50
        ' free.
        If l3 > -1 Then
            lmAstD(l3) = tAstD
        Else
            l3 = UBound(lmAstD)
            ReDim Preserve lmAstD(l3 + 50)
            For i = l3 + 1 To UBound(lmAstD)
                lmAstD(i).oID = 1                           'OK
                lmAstD(i).GID = -1
            Next
            lmAstD(l3 + 1) = tAstD
        End If


    End Sub

    ''' <summary>
    ''' Draws the transient overlay on iMap.Image above the background: a red circle of radius Delr
    ''' at the pointer, red frames on every placed object it overlaps, and in select mode an arrow
    ''' from the map centre to the pointer snapped to 20 divisions. It also sets clAstID.
    ''' </summary>
    Private Sub comDispiMapImage(ByVal peBu As Object)

        Dim iBF As Bitmap = New Bitmap(iMap.ClientSize.Width, iMap.ClientSize.Width)
        Dim tAst As ObjVec
        Dim tP As PosEn

        g = Graphics.FromImage(iBF)
        tAst.Vec.Now = fJoPos(drMP(1).Pos, 1 / lMeby)
        ' The hover test uses the deletion radius, so the frames show what a right click would
        ' remove.
        tAst.Vec.r = Delr

        Dim ari As Boolean = False                      '衝突物あり
        Dim tst(0) As Long                              '衝突物
        Dim tCnt As Integer = 0                         '衝突物要素
        Dim i As Integer = 0

        ' tst collects the indices of overlapping objects, and tCnt is its next index.
        For i = 0 To UBound(lmAstD)
            If lmAstD(i).GID > -1 Then
                If ChkCircleColli(tAst.Vec, lmAstD(i).Vec) Then       'マップ追加の衝突判定
                    ari = True
                    ReDim Preserve tst(tCnt)
                    tst(tCnt) = i
                    sKa(tCnt, 1)
                End If

            End If
        Next
        clAstID = -1
        If ari Then
            Dim Ltm As Image
            Dim w1, w2 As Single
            Dim st As Integer

            For i = 0 To UBound(tst)

                Ltm = GAst(lmAstD(tst(i)).GID)

                w1 = Ltm.Height
                w2 = Ltm.Width

                If Ltm.Width > Ltm.Height Then
                    w1 = Ltm.Width
                    w2 = Ltm.Height
                End If

                ' Same minimum-size rule as DispMap_BG, so the frames match the drawn objects: if
                ' the scaled longer side is below 15 pixels, the scale is raised to make it
                ' exactly 15.
                Dim lb As Single = lMeby    '縮小率
                st = 15

                If w1 * lb < st Then
                    pr_wFlg = True
                    lb = st / w1
                End If
                ' The frame is centred on the object's map position converted to pixels.
                tP.LT.x = lmAstD(tst(i)).Vec.Now.x * lMeby - Ltm.Width * 0.5 * lb
                tP.LT.y = lmAstD(tst(i)).Vec.Now.y * lMeby - Ltm.Height * 0.5 * lb
                tP.WH.x = Ltm.Width * lb
                tP.WH.y = Ltm.Height * lb


                p.Color = Color.Red

                comSimpleWaku_Bef(g, tP.LT, tP.WH)

                If clAstID = -1 Then
                    clAstID = lmAstD(tst(i)).GID

                End If
            Next
        End If

        p.Color = Color.Red
        ComCirclDisp_Pos(g, drMP(1).Pos, dPos, Delr * lMeby)

        If eGC.Situ = C_Sentaku Then
            Dim t4 As Pen = New Pen(Color.Yellow, 5)

            t4.EndCap = LineCap.ArrowAnchor
            Dim pe As vXyz = drMP(1).Pos

            Dim l3 As Integer = 20
            Dim l4 As Single = dMap.WH.x / l3

            pe = fPosDivCut(pe, l4)
            Com_SimpleLine2(g, t4, dMap.Ce, pe, dPos, dPos)
        End If
        iMap.Image = iBF                                                'OK

    End Sub

    Private Sub iMap_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iMap.MouseUp

        DispMap_BG_Bef(eGC.LineN)                                   'OK　画像（表）にて負荷は減る　スペック依存が消える

        Select Case eGC.Situ                                        'OK

            Case C_Tuika                                            'OK
                ' When chkMove2 returns False the handler returns here, before the drag records
                ' are cleared and the count is shown.
                If chkMove2(drMP, 10) = False Then Exit Sub         '追加後十移動するまでは処理を実施しない
                CopycDrugArr(drMP, coPos)                           '追加事前にてコピーを取っている..存在判定、軌道設定
                lmAstTuikaMaechk(e.Button)                                  'OK
                DispMap_BG_Bef(eGC.LineN)

            Case C_Sentaku                                          '選択処理　未実施

            Case 2                                                  '変更処理　未実施
        End Select
        ' Resets both drag records after the release is handled.
        ClearDr(drMP)

        drMP(0).Flg = 0
        TesDispTest(drMP, linfo, "Map")
        Dim str As String
        Dim cn As Long

        cn = reCount(lmAstD)
        stKa(str, "オブジェクト数　" & cn & "個")
        linfo.Text = linfo.Text & NL(1) & str

    End Sub

    Private Sub iAst_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iAst.MouseDown
        drAP(0).Flg = 1
        SetClDr(drAP(0), e)
        SetClDr(drAP(1), e)

        TesDispTest(drAP, linfo, "Ast")
    End Sub
    ''' <summary>
    ''' Leaving the palette in edit mode redraws the single kind without the pointer arrow.
    ''' </summary>
    Private Sub iAst_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles iAst.MouseLeave
        If iACLN = 1 Then Disp_OneAst(False)
    End Sub
    ''' <summary>
    ''' In grid mode only the hover frame follows the pointer; in edit mode the vector head is
    ''' recomputed and the kind redrawn with an arrow to it.
    ''' </summary>
    Private Sub iAst_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iAst.MouseMove

        SetClDr(drAP(1), e)

        Select Case iACLN
            Case 0
                Disp_iAstWaku()                                 'OK
            Case 1
                KeisantAstP()                                   'OK
                Disp_OneAst()                                   'OK
        End Select

        TesDispTest(drAP, linfo, "Ast")
        linfo.Text = tAstP.x & ":" & tAstP.y                'OK
    End Sub

    ''' <summary>
    ''' Snaps the pointer to a 10×10 grid over the largest square centred in iAst and clamps it to
    ''' that square. E.g. for a 250×200 control p.x is 25 and the step 20, so x is held to 25–225
    ''' and y to 0–200.
    ''' </summary>
    Sub KeisantAstP()                                           'OK

        Dim tnp As vXyz
        Dim l3 As Integer = 10
        Dim l4 As Single
        Dim p As vXyz, wh As vXyz

        GetObjtoWH(wh, iAst, 1)                                    'OK
        If wh.x > wh.y Then
            p.x = (wh.x - wh.y) * 0.5
            l4 = wh.y
        Else
            p.y = (wh.y - wh.x) * 0.5
            l4 = wh.x
        End If

        l4 = l4 / l3

        tnp = drAP(1).Pos
        tAstP = fPosDivCut(tnp, l4)
        sKaPos(tAstP, p, 1)

        If tAstP.x > wh.x - p.x Then tAstP.x = wh.x - p.x
        If tAstP.y > wh.y - p.y Then tAstP.y = wh.y - p.y
        If tAstP.x < p.x Then tAstP.x = p.x
        If tAstP.y < p.y Then tAstP.y = p.y

    End Sub

    ''' <summary>
    ''' Draws the selected kind alone and centred, shrunk if its longer side exceeds the control's
    ''' matching side. pflg adds a pink arrow from the centre to tAstP; the yellow arrow shows the
    ''' stored vector at full length, and clearing iAst.Image removes the grid overlay.
    ''' </summary>
    Sub Disp_OneAst(Optional ByVal pflg As Boolean = True)
        If SelAstI = -1 Then Exit Sub
        Dim sz As Size = iAst.ClientSize
        Dim co As vXyz
        Dim bf As Bitmap
        With co
            .x = sz.Width
            .y = sz.Height
            bf = New Bitmap(CInt(.x), CInt(.y))
            g = Graphics.FromImage(bf)
        End With

        Dim i As Image = GAst(SelAstI)
        Dim cc As vXyz

        cc.x = i.Width
        cc.y = i.Height

        Dim tl As Single = 1
        Dim tx As Integer = cc.y
        Dim ty As Integer = co.y


        If cc.x > cc.y Then
            tx = cc.x
            ty = co.x
        End If

        If tx > ty Then
            tl = ty / tx
        End If

        sJoPos(co, 0.5)
        GDraw_Custam_Pos(g, co, i, tl, False)

        If pflg Then
            Dim p11 As Pen = New Pen(Color.LightPink, 1)
            p11.EndCap = LineCap.ArrowAnchor
            Com_SimpleLine2(g, p11, co, tAstP, dPos, dPos)
        End If

        Dim t2 As Pen = New Pen(Color.Yellow, 1)
        Dim tm As vXyz
        t2.EndCap = LineCap.ArrowAnchor

        tm = fKaPos(co, eAstM(SelAstI).vect, 1)

        Com_SimpleLine(g, t2, co, tm, dPos, dPos)

        iAst.BackgroundImage = bf
        iAst.Image = Nothing                                    'OK

    End Sub

    ''' <summary>
    ''' In grid mode a release selects the kind under the pointer and switches to edit mode; e.g.
    ''' 50×50 cells and a release at (120, 70) give 2 + 1·5 = 7. In edit mode the right button
    ''' returns to the grid, and the left button stores the head as an offset from the palette
    ''' centre into the kind's vector and saves, staying in edit mode.
    ''' </summary>
    Private Sub iAst_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iAst.MouseUp

        Select Case iACLN
            Case 0
                SelAstI = drAP(1).Pos.x \ d_A.WH.x + (drAP(1).Pos.y \ d_A.WH.y) * dAx.WH.x        'OK
                se_Qui("001", 1)

                Disp_OneAst()
                lAstName.Text = reNameAst(SelAstI)

                iACLN = 1

            Case 1
                Select Case e.Button                                                            'OK
                    Case Windows.Forms.MouseButtons.Right                                       'OK
                        cmbAstSet()                                         'イベントキャンセル（座標確定処理キャンセル) 座標変換処理
                        iACLN = 0
                    Case Windows.Forms.MouseButtons.Left                                        'OK
                        sKaPos(tAstP, eiAst.Ce, -1)                                             '座標変換処理
                        eAstM(SelAstI).vect.x = tAstP.x
                        eAstM(SelAstI).vect.y = tAstP.y
                        Save_eAstD()                                                            '終了損
                End Select
        End Select

        ClearDr(drAP)

        drAP(0).Flg = 0
        TesDispTest(drAP, linfo, "Ast")

    End Sub

    ''' <summary>
    ''' Saves, disposes the form and reopens it through l_mapEditShow with no kind selected.
    ''' </summary>
    Private Sub buReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buReset.Click
        Save_lMap()
        Dispose()
        SelAstI = -1
        l_mapEditShow()

    End Sub
    ''' <summary>
    ''' The left button turns the grid on and starts a slider drag; any other button turns it off
    ''' and redraws with one division.
    ''' </summary>
    Private Sub iLine_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iLine.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then Lflg.Flg = 1
        eGC.DispLine = e.Button = Windows.Forms.MouseButtons.Left
        chkLine.Checked = eGC.DispLine
        If eGC.DispLine = False Then
            DispMap_BG(1)
            Lflg.Flg = 0
        Else                                                    '対象線移動
            Disp_iLineBar(e.X)                                  'OK LineN最新にて更新
            DispMap_BG_Bef(eGC.LineN)                           '背景画像にて表示
        End If

    End Sub
    ''' <summary>
    ''' Rounds the pointer x to the nearest step: with 50-pixel steps x = 74 gives (74 + 25) \ 50 =
    ''' 1 and x = 75 gives 2.
    ''' </summary>
    Public Function Disp_iLineBar(ByVal pX As Integer) As Boolean

        mLbN = eGC.LineN
        eGC.LineN = (pX + LcntX * 0.5) \ LcntX

        If mLbN <> eGC.LineN Then se_Qui("01", 1)

        Disp_iLineBarDisp(eGC.LineN)
    End Function
    ''' <summary>
    ''' Draws the slider knob image GBar(0,0) at the step's pixel position.
    ''' </summary>
    Public Sub Disp_iLineBarDisp(ByVal pN As Object)

        Dim iBF As Bitmap = New Bitmap(iLine.ClientSize.Width, iLine.ClientSize.Height)

        g = Graphics.FromImage(iBF)
        GDraw_SimplePos_W3(g, pN * LcntX, GBar(0, 0), iLine.ClientSize.Height)

        iLine.Image = iBF

    End Sub
    ''' <summary>
    ''' Turns the slider step into a number of grid divisions: step \ 3 gives a power of ten and
    ''' step Mod 3 picks ×1, ×2 or ×4, so steps 0–7 give 1, 2, 4, 10, 20, 40, 100 and 200. With the
    ''' check box off one division, i.e. no grid, is used.
    ''' </summary>
    Sub DispMap_BG_Bef(ByVal pN As Integer)

        If chkLine.Checked = False Then
            DispMap_BG(1)
        Else
            Dim l1 As Integer = pN \ 3
            Dim l2 As Integer = pN Mod 3
            Dim l4 As Integer = 10 ^ l1
            Dim l5 As Integer = l2 * 2
            If l5 = 0 Then l5 = 1
            Dim l6 As Integer = l4 * l5
            If l6 = 0 Then l6 = 1
            DispMap_BG(l6)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the iMap background bitmap from the stored image, the grid, the fleets and routes
    ''' if shown, and every placed object; objects are drawn last so they sit over the fleet
    ''' markers.
    ''' </summary>
    Sub DispMap_BG(ByVal pN As Integer)

        Dim iBF As Bitmap = New Bitmap(iMap.ClientSize.Width, iMap.ClientSize.Height)

        g = Graphics.FromImage(iBF)
        GDraw_SimplePos_W3(g, iBF.Width, MapBG, iBF.Height)

        Dim p1 As vXyz
        Dim p2 As vXyz
        Dim p3 As vXyz
        Dim mov As vXyz
        mov.x = pN

        p = New Pen(Color.DimGray, 1)
        ' Cell size comes from the width alone and is used for the horizontal lines too, so cells
        ' are square; every fifth line is drawn again in a lighter colour, and the grid appears
        ' only with more than one division and line display on.
        p3.x = (iMap.ClientSize.Width - 1) / mov.x

        Dim pc As Single
        Dim i1, i2, i3, j1, i As Integer

        If pN > 1 And eGC.DispLine Then

            For pc = 0 To mov.x
                p1.x = pc * p3.x
                p1.y = 0
                p2.x = pc * p3.x
                p2.y = iMap.ClientSize.Height
                p.Color = Color.DimGray
                Com_Line(g, p, p1, p2)
            Next

            For pc = 0 To mov.x
                p1.x = 0
                p1.y = pc * p3.x
                p2.x = iMap.ClientSize.Width
                p2.y = pc * p3.x
                p.Color = Color.DimGray
                Com_Line(g, p, p1, p2)
            Next

            For pc = 0 To mov.x Step 5
                p1.x = pc * p3.x
                p1.y = 0
                p2.x = pc * p3.x
                p2.y = iMap.ClientSize.Height
                p.Color = Color.MistyRose
                Com_Line(g, p, p1, p2)
            Next


            For pc = 0 To mov.x Step 5
                p1.x = 0
                p1.y = pc * p3.x
                p2.x = iMap.ClientSize.Width
                p2.y = pc * p3.x
                p.Color = Color.MistyRose
                Com_Line(g, p, p1, p2)
            Next

        End If

        If eGC.DispFl Then
            '表示艦隊

            Dim tSpz As Double = 0.2 * lMfby
            Dim tvL As Boolean
            Dim w As Single
            For i1 = 0 To UBound(lmUD, 1)
                For i2 = 0 To UBound(lmUD, 2)
                    Dim a As Long = rAUIDtoAi(lmFD(i1, i2).AUID(0))
                    tvL = a > -1
                    If True Then
                        ' Each fleet draws in its own colour from FlProp.
                        p = New Pen(FlProp(i1, i2).lColor, 1)
                        Dim Mhk As Single, Rhk As Single
                        Mhk = lmUD(i1, i2, 0).oVec.Vec.Ang
                        Rhk = lmUD(i1, i2, 0).oVec.Vec.LAng
                        For i3 = 0 To UBound(lmUD, 3)
                            Dim tu As UnitData = lmUD(i1, i2, i3)
                            If True Then

                                ' Units whose ship count is not positive are not drawn, but the
                                ' lead unit's route dots still are.
                                If tu.D_Ships(0) > 0 Then

                                    ' JinSet places each escort relative to the lead unit before
                                    ' drawing: at the start point using Ang, and at the end point
                                    ' using LAng.
                                    If i3 <> 0 Then
                                        JinSet(lmUD(i1, i2, 0).oVec.Vec, lmUD(i1, i2, 0).oVec.Vec.Now, tu.oVec.Vec, Mhk, tu.oVec.Vec.Now, tSpz)
                                    End If

                                    Common_GifDisp_Pos(g, GShip(i1, tu.oVec.GID), tu.oVec.Vec.Now, tu.oVec.Vec.Ang, Gby.sby(0), dPos, i3 = 0, 1, 1, 1, 1)

                                    '末尾位置
                                    If i3 <> 0 Then
                                        JinSet(lmUD(i1, i2, 0).oVec.Vec, lmUD(i1, i2, 0).oVec.Vec.Last, tu.oVec.Vec, Rhk, tu.oVec.Vec.Last, tSpz)
                                    End If

                                    ' Only the lead unit shows the end marker GLast at its Last
                                    ' point.
                                    If i3 = 0 Then
                                        Common_GifDisp_Pos(g, GLast(i1, i2), tu.oVec.Vec.Last, tu.oVec.Vec.LAng, Gby.fby(1), dPos, False, 1, 1, 1, 1)
                                    End If

                                End If
                                '艦隊航行ルート
                                If i3 = 0 Then
                                    ' Route dots for points 1–9; the middle point 5 uses the
                                    ' larger scale.
                                    For j1 = 1 To 9
                                        w = Gby.sby(2)
                                        If j1 = 5 Then w = Gby.fby(2)
                                        Common_GifDisp_Pos(g, iRD.Image, lmFD(i1, i2).D_RDat.Pos(j1), 0, w, dPos, True, 1, 1, 1, 1)
                                    Next
                                End If

                            End If
                        Next

                    End If

                Next
            Next

        End If

        Dim tGsz As Image
        Dim Lpos As vXyz

        ' E.g. with lMeby 0.0964 a 200-pixel image draws at about 19 pixels, but a 120-pixel one
        ' would be 11.6, so lb becomes 15/120 = 0.125 and pr_wFlg is passed as True.
        For i = 0 To UBound(lmAstD)
            If lmAstD(i).GID > -1 Then
                Lpos = lmAstD(i).Vec.Now

                sJoPos(Lpos, lMeby)                                               'OK
                pr_wFlg = False
                p = New Pen(Color.White, 1)
                tGsz = GAst(lmAstD(i).GID)

                Dim w1, w2 As Single
                w1 = tGsz.Height
                w2 = tGsz.Width

                If tGsz.Width > tGsz.Height Then
                    w1 = tGsz.Width
                    w2 = tGsz.Height
                End If

                Dim lb As Single = lMeby    '縮小率
                Dim st As Integer = 15

                If w1 * lb < st Then
                    pr_wFlg = True
                    lb = st / w1
                End If


                Common_GifDisp_Pos(g, GAst(lmAstD(i).GID), Lpos, 0, lb, dPos, pr_wFlg, 1, 1, 1, 1)


                ' With vector display on, a white line shows Vec.d at 0.1 of its length.
                If eGC.DispAngSp Then

                    p2 = fKaPos(Lpos, lmAstD(i).Vec.d, 0.1)

                    Com_SimpleLine(g, p, Lpos, p2, dPos, dPos)        '飛来物（ベクトル表示）
                End If
            End If
        Next

        iMap.BackgroundImage = iBF                  'OK

    End Sub
    ''' <summary>
    ''' Follows the slider only during a left-button drag and ignores positions outside the control.
    ''' </summary>
    Private Sub iLine_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iLine.MouseMove

        If Lflg.Flg = 0 Then Exit Sub
        If e.X < 0 Then Exit Sub
        If e.X > iLine.ClientSize.Width Then Exit Sub
        Disp_iLineBar(e.X)
        DispMap_BG_Bef(eGC.LineN)

    End Sub

    Private Sub iLine_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles iLine.MouseUp
        Lflg.Flg = 0
    End Sub

    ''' <summary>
    ''' Handled on MouseUp, when the check box state has already toggled.
    ''' </summary>
    Private Sub chkLine_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles chkLine.MouseUp
        eGC.DispLine = chkLine.Checked
        If eGC.DispLine Then
            DispMap_BG_Bef(eGC.LineN)
        Else
            DispMap_BG(1)
        End If
    End Sub


    ''' <summary>
    ''' While the form is hidden during start-up only the index is stored; once visible, the current
    ''' objects are saved before the new stage's units and fleets are loaded.
    ''' </summary>
    Private Sub cmbStage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStage.SelectedIndexChanged
        eGC.SelStage = cmbStage.SelectedIndex
        If Me.Visible Then                              '処理済 （マップテストの未設定データはＩＤ:99において記録)
            Save_lMap()
            lmSetAlloData(eGC.SelStage)
            lmSetAssData(eGC.SelStage, 0)
            DispMap_BG_Bef(eGC.LineN)
        End If
    End Sub

    Private Sub rbSitu0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSitu0.Click, rbSitu2.Click, rbSitu1.Click
        ' The mode is the last character of the button name, so rbSitu2 sets 2.
        eGC.Situ = fRight(sender.name, 1)
        sender.backcolor = Color.Pink              '変更項目の選択状態のデータ保持と表示
        Dim i As Integer
        For i = 0 To UBound(oBu)
            If i <> eGC.Situ Then oBu(i).backcolor = Color.WhiteSmoke
        Next
    End Sub


    ''' <summary>
    ''' Redraws with or without the grid to match the line setting.
    ''' </summary>
    Private Sub chkDispFleet_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles chkDispFleet.MouseUp
        eGC.DispFl = chkDispFleet.Checked

        If eGC.DispLine Then
            DispMap_BG_Bef(eGC.LineN)
        Else
            DispMap_BG(1)
        End If

        If eGC.DispFl Then

            Exit Sub


        End If
    End Sub

    Private Sub ChkAstAng_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ChkAstAng.MouseUp
        eGC.DispAngSp = ChkAstAng.Checked
        If eGC.DispLine Then
            DispMap_BG_Bef(eGC.LineN)
        Else
            DispMap_BG(1)
        End If
        If eGC.DispAngSp Then
            Exit Sub


        End If

    End Sub

    Private Sub chkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdd.Click
        eGC.RenAdd = chkAdd.Checked
    End Sub

    Private Sub chkRGra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRGra.Click
        eGC.RGra = chkRGra.Checked
    End Sub

    Private Sub chkRAng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRAng.Click
        eGC.RAng = chkRAng.Checked
    End Sub

    Private Sub chkRSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRSpeed.Click
        eGC.RSpeed = chkRSpeed.Checked
    End Sub

    Private Sub ChkAstAng_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkAstAng.CheckedChanged

    End Sub


    Private Sub buSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buSave.Click
        Dim strMsg As String
        Dim s1 As SaveFileDialog = New SaveFileDialog()
        ' The default file name is "AstD", the stage number padded by RetStr0, and ".dat"; the
        ' list is written only when the confirmation returns 1.
        Dim ts As String = "AstD" & RetStr0(eGC.SelStage, 2) & ".dat"
        s1.FileName = ts
        s1.InitialDirectory = "C:/Users/sample/Documents/privaza/bin/Debug/fm"
        s1.FilterIndex = 2
        If s1.ShowDialog() = DialogResult.OK Then
            strMsg = "飛来物情報ファイル " & ts & " を保存します。よろしいですか？"
            Show_fMsg(strMsg, 1, 1, -1, -1, "001", 0, "", 1, "")
            If fMsgP.rOkFlg = 1 Then
                Save_AstD_2(s1.FileName, lmAstD)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirmation value 2 aborts; otherwise lmAstD returns to the single free slot set up in
    ''' setZeroNum.
    ''' </summary>
    Private Sub buAllDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buAllDel.Click

        Dim stMsg As String = "飛来物を全て削除します。よろしいですか？"

        Show_fMsg(stMsg, 1, 1, -1, -1, "001", 0, "", 1, "")
        If fMsgP.rOkFlg = 2 Then Exit Sub

        ReDim lmAstD(0)             'OK　飛来物全体ユニット配列の初期化
        lmAstD(0).oID = 1           'OK　飛来物データID　１で初期化
        lmAstD(0).GID = -1          'OK　使われていない状態をマイナス１で表現する

        DispMap_BG_Bef(eGC.LineN)
        Exit Sub
    End Sub
    Private Sub buLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buLoad.Click
        Dim strMsg As String
        Dim s1 As OpenFileDialog = New OpenFileDialog()

        s1.FileName = "AstD" & RetStr0(eGC.SelStage, 2) & ".dat"
        s1.InitialDirectory = "C:/Users/sample/Documents/privaza/bin/Debug/fm"
        s1.FilterIndex = 2
        If s1.ShowDialog() = DialogResult.OK Then
            strMsg = "飛来物情報ファイル " & s1.SafeFileName & " を読み込みます。よろしいですか？"
            Show_fMsg(strMsg, 1, 1, -1, -1, "001", 0, "", 1, "")
            If fMsgP.rOkFlg = 1 Then
                ' The file is read into AstD and then copied into lmAstD for editing.
                ReadAstData_Aft(s1.FileName)
                Copy_AstDtolmAstD(AstD, lmAstD)
                DispMap_BG_Bef(eGC.LineN)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves explicitly before closing.
    ''' </summary>
    Private Sub buClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buClose.Click
        Save_lMap()         'データ保存
        Close()

    End Sub
#End Region
End Class
