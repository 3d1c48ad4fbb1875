Public Class f_10First
    ''' <summary>
    ''' Background of the battlefield view iBFBack; f_10_BackImageDispBef draws the fleets over it.
    ''' </summary>
    Public picMapBackD As Image
    Private Const StageR As Integer = 12 'iBMap上のステージ印の半径

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The form is created during start-up, before any image is read: AMstSaiKeisan reads
        ' Visible and the title reads iBMap's size. So nothing else is done here.

    End Sub

    Private Sub f_10First_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' As on the title and the battle, closing this screen ends the program, after the fleets
        ' are saved.
        If e.CloseReason = CloseReason.UserClosing Then
            FiFDtoSave_Bef(GC.SelStage)
            AllExit()
        End If
    End Sub

    Public Sub StartSettei()
        BGRandom(Me)
        BGRandom(iBFBack)
        picMapBackD = iBFBack.BackgroundImage
        SetDebObj()
        SetFaPos()

        ' fiFD is f_12Assign's view of fleets 0 to 4. Its commander arrays are ffiFD's own, since
        ' f_12Assign and f_0TList write one or the other.
        If fiFD(0, 0).AUID Is Nothing Then
            FD_Initialize(fiFD)
            For s As Integer = 0 To 1
                For i As Integer = 0 To 4
                    fiFD(s, i).AUID = ffiFD(s, i).AUID
                Next
            Next
        End If
        rMinMax(GC.SelStage, 0, StageMax())

        ZenKanKeisan()
        mu_SenryakuSet()
        FirstReDispAll()
    End Sub

    Private Sub SetDebObj()
        ' The debug tools show only when zPMode is 2 or higher.
        Dim DFlg As Boolean = zPMode >= 2
        buMapEdit.Visible = DFlg
        buEditPeru.Visible = DFlg
        buAssess.Visible = DFlg
    End Sub

    ''' <summary>
    ''' Face positions on a fleet card, from f_14dispatch's hidden template Dpan (ffeiFaP, ffeiFj),
    ''' and the same layout scaled to iAss, which has the size of f_12Assign.iPic (eiFaP).
    ''' </summary>
    Private Sub SetFaPos()
        Dim by As Single = iAss.Width / f_14dispatch.iBuFj.Left
        For i As Integer = 0 To 5
            Set_ObjtoLTWHCe(ffeiFaP(i), f_14dispatch.Dpan.Controls("iBuPic" & i))
            eiFaP(i).LT = fJoPos(ffeiFaP(i).LT, by)
            eiFaP(i).WH = fJoPos(ffeiFaP(i).WH, by)
            eiFaP(i).Ce = fJoPos(ffeiFaP(i).Ce, by)
        Next
        Set_ObjtoLTWHCe(ffeiFj, f_14dispatch.iBuFj)
        gPos.by = 0.25 '階級章の縮尺
    End Sub

    ''' <summary>
    ''' The strategy music, chosen from GC.muSel(0) as f_50music does: "" one of tracks 00 to 02 at
    ''' random, "99" any track at random, otherwise that track.
    ''' </summary>
    Private Sub mu_SenryakuSet()
        Select Case GC.muSel(0)
            Case ""
                GC.muNow = RetStr0(rRndCI(2, 0), 2)
            Case "99"
                GC.muNow = muMst(rRndCI(UBound(muMst), 0)).muUID
            Case Else
                GC.muNow = GC.muSel(0)
        End Select
        mu_Qui(GC.muNow, 1)
    End Sub

    ''' <summary>
    ''' The last stage that can be chosen: the stages won and the next one (GC.StageFlg), and in free
    ''' mode no further than C_MuryouStageMax.
    ''' </summary>
    Private Function StageMax() As Integer
        Dim r As Integer = Math.Min(GC.StageFlg, UBound(BMst))
        If zPMode = 0 Then r = Math.Min(r, C_MuryouStageMax)
        Return r
    End Function

    Public Sub FirstReDispAll()
        AssignSet_2(-1)
        FiJinDisp(SelSide, -1)
        DispYousyoku()
        f_10_BackImageDispBef(iBFBack, picMapBackD, False)
        DispMap()
        DispInfo()
        ' f_14dispatch changes the dispatched fleets without saving them, so they are saved here.
        FiFDtoSave_Bef(GC.SelStage)
    End Sub

    ''' <summary>
    ''' Recalculates every fleet of both sides: the units' own indices, the fleet bonus D_Hosei, the
    ''' formation bonus, the unit powers, and the ships left in stock.
    ''' </summary>
    Public Sub ZenKanKeisan()
        For n As Integer = 0 To UBound(IPMst(GC.PSide).b)
            CalcYousyokuby(IPMst(GC.PSide).b(n), n)
        Next
        ZansuuCount()
        For s As Integer = 0 To 1
            For f As Integer = 0 To UBound(ffiFD, 2)
                With ffiFD(s, f)
                    For u As Integer = 0 To UBound(.UD)
                        .UD(u).A_Side = s
                        .UD(u).A_FNo = f
                        .UD(u).A_UNo = u
                    Next
                End With
                HoseiKeisan(s, f)
                Calc_Hosei(s, f)
                CalcFleetPow(s, f)
            Next
        Next
        AssignSet_2(-1)
    End Sub

    ''' <summary>
    ''' D_Hosei(i) of a fleet, in the order Com, Man, Int, Mob, Att, Def: 1, plus (ability - 50) / 200
    ''' of each post's commander for the abilities that post brings (the ones f_11Hensei shows under
    ''' it, see retf11Abi: the commander all six, the vice-commanders Mob/Att/Def, the chief of staff
    ''' Man/Int, the staff their best one), plus on the player's side the key-post bonuses by and by2.
    ''' </summary>
    Private Sub HoseiKeisan(pSide As Integer, pFi As Integer)
        Dim tVs(5) As Object, tAi As Long, tSt As Integer, tEd As Integer
        With ffiFD(pSide, pFi)
            For i As Integer = 0 To 5
                .D_Hosei(i) = 1
            Next
            For j As Integer = 0 To 5
                tAi = rAUIDtoAi(.AUID(j))
                If tAi > -1 Then
                    GetCAbi(AMst(tAi), tVs)
                    Select Case j
                        Case 0 : tSt = 0 : tEd = 5
                        Case 1, 2 : tSt = 3 : tEd = 5
                        Case 3 : tSt = 1 : tEd = 2
                        Case Else
                            tSt = 1
                            For i As Integer = 1 To 5
                                If tVs(tSt) <= tVs(i) Then tSt = i
                            Next
                            tEd = tSt
                    End Select
                    For i As Integer = tSt To tEd
                        sKa(.D_Hosei(i), (tVs(i) - 50) / 200)
                    Next
                End If
            Next
            If pSide = GC.PSide Then
                For Each tIP As ImportantPostDat In IPMst(pSide).b
                    For i As Integer = 0 To 5
                        sKa(.D_Hosei(i), tIP.by + tIP.by2)
                    Next
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves the fleets (commanders, ships, formations), the fleets dispatched to every stage, and
    ''' the commanders of stage pStage.
    ''' </summary>
    Public Sub FiFDtoSave_Bef(ByVal pStage As Integer)
        SaveffiFD()
        SaveffiAlloD()
        SavetoAssData_Bef(pStage)
    End Sub

    ''' <summary>
    ''' Writes the commanders of fiFD (sides 0 and 1, fleets 0 to 4, posts 0 to 5) as stage pStage's
    ''' line of AssDat, in the layout l_mapEdit reads, and saves AssDat.
    ''' </summary>
    Public Sub SavetoAssData_Bef(ByVal pStage As Integer)
        Dim tS(59) As String
        For s As Integer = 0 To 1
            For i As Integer = 0 To 4
                For k As Integer = 0 To 5
                    tS(s * 30 + i * 6 + k) = fiFD(s, i).AUID(k)
                Next
            Next
        Next
        AssDat(pStage) = Join(tS, ",")
        SavetoAssData()
    End Sub

    ''' <summary>
    ''' f_11Hensei's commander redraw passes its side here, so the hub follows it.
    ''' </summary>
    Public Sub AssignSet(ByVal pSide As Integer)
        AssignSet_2(pSide)
    End Sub

    ''' <summary>
    ''' Brings fiFD (f_12Assign's fleets 0 to 4) up to ffiFD for pSide, -1 for both sides, and redraws
    ''' the commanders.
    ''' </summary>
    Public Sub AssignSet_2(ByVal pSide As Integer)
        Dim s0 As Integer = 0, s1 As Integer = 1
        If pSide > -1 Then s0 = pSide : s1 = pSide
        For s As Integer = s0 To s1
            For i As Integer = 0 To 4
                Set_ffFDtoFD(ffiFD(s, i), fiFD(s, i))
                f12Ka(s, i) = (i <= Ret_FLN())
            Next
        Next
        AssignDisp()
    End Sub

    ''' <summary>
    ''' An item used in f_19TMado changes a commander's abilities, so every fleet is recalculated.
    ''' </summary>
    Public Sub AssignSet_3(ByVal pSide As Integer)
        ZenKanKeisan()
    End Sub

    ''' <summary>
    ''' Draws the six posts of the selected fleet (SelSide, SelFi) into iAss, laid out by eiFaP as
    ''' f_12Assign draws them.
    ''' </summary>
    Private Sub AssignDisp()
        Dim Pic As New Bitmap(iAss.Width, iAss.Height)
        g = Graphics.FromImage(Pic)
        p = New Pen(Color.White, 1)
        Dim ai As Long, im As Image, dP As vXyz
        With ffiFD(SelSide, SelFi(SelSide))
            For i As Integer = 0 To 5
                ai = rAUIDtoAi(.AUID(i))
                If ai > -1 Then
                    GDraw_Custam_Pos(g, eiFaP(i).Ce, GFace(ai), eiFaP(i).WH.x / GFace(ai).Width, True)
                    ' Only the commander gets a rank badge, at the lower left of the face.
                    If i = 0 Then
                        im = GGrade(SelSide, AMst(ai).B_RankID(1))
                        dP = eiFaP(0).LT
                        sKa(dP.x, im.Width * gPos.by * 0.5 + 2)
                        sKa(dP.y, eiFaP(0).WH.y - im.Height * gPos.by * 0.5 - 1)
                        GDraw_Custam_Pos(g, dP, im, gPos.by, False)
                    End If
                Else
                    Com_SimplePos_Touka(g, GFace(0), eiFaP(i).Ce, eiFaP(i).WH.x / GFace(0).Width, True, 1, 0)
                End If
            Next
        End With
        iAss.Image = Pic
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the formations of fleets 0 to 4 of pSide (pFi -1: all five) into iFj0..4 as
    ''' f_14dispatch draws its cards: each unit's ship at its place on f_11Hensei's grid, framed in
    ''' its attack group's colour. The selected fleet's box is grey.
    ''' </summary>
    Public Sub FiJinDisp(ByVal pSide As Integer, ByVal pFi As Integer)
        Dim f0 As Integer = 0, f1 As Integer = 4
        If pFi > -1 Then f0 = pFi : f1 = pFi
        For f As Integer = f0 To f1
            Dim oPic As PictureBox = Me.Controls("iFj" & f)
            Dim Pic As New Bitmap(oPic.ClientSize.Width, oPic.ClientSize.Height)
            g = Graphics.FromImage(Pic)
            Dim hb As Single = oPic.ClientSize.Height / f_11Hensei.iJin.Height
            Dim JinCaList(2) As Integer, JinCo As Integer
            For Each tu As UnitData In ffiFD(pSide, f).UD
                If tu.D_Ships(0) > 0 Then
                    ' The first unit of each group gets the strong colour.
                    JinCo = 1
                    If JinCaList(tu.B_AtcNo) = 0 Then JinCaList(tu.B_AtcNo) = 1 : JinCo = 0
                    p = New Pen(JColor(tu.B_AtcNo, JinCo), 1)
                    Common_GifDisp_Pos(g, GShip(pSide, tu.B_SID), fJoPos(tu.oVec.Vec.relPos, hb), 270, hb * 0.15, dPos, True, 1, 1, 1, 1)
                End If
            Next
            oPic.BackColor = Color.Black
            If f = SelFi(pSide) Then oPic.BackColor = Color.DimGray
            oPic.Image = Pic
            g.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Lists the key posts of the player's side with holder and bonus. A left click on a post opens
    ''' the appointment list, a right click vacates the post.
    ''' </summary>
    Public Sub DispYousyoku()
        lbYou.Items.Clear()
        For n As Integer = 0 To UBound(IPMst(GC.PSide).b)
            CalcYousyokuby(IPMst(GC.PSide).b(n), n)
            With IPMst(GC.PSide).b(n)
                lbYou.Items.Add(.Name & "　" & retName_AUID(.AdUID, 1, "空席") & "　" & Format(.by + .by2, "+0.00%;-0.00%"))
            End With
        Next
    End Sub

    ''' <summary>
    ''' Draws the battlefield of GC.SelStage into pPic: the background pBack, its obstacles, then for both sides
    ''' each fleet dispatched there (ffiAlloD) as its flagship at the start point and its end mark at
    ''' the end point, faint while it has no commander. Positions are battle units (0 to C_MapWH
    ''' across). pFlg frames the flagships.
    ''' </summary>
    Public Sub f_10_BackImageDispBef(ByVal pPic As PictureBox, ByVal pBack As Image, ByVal pFlg As Boolean)
        Dim Pic As New Bitmap(pPic.ClientSize.Width, pPic.ClientSize.Height)
        g = Graphics.FromImage(Pic)
        GDraw_SimplePos_W3(g, Pic.Width, pBack, Pic.Height)
        Dim fi As Integer, tTo As Single, tBy As Single = Pic.Width / C_MapWH
        ' The stage's obstacles, from its file as the sortie reads them.
        ReadAstD_Bef(GC.SelStage)
        For Each a As ObjVec In AstD
            If a.GID > -1 Then Common_GifDisp_Pos(g, GAst(a.GID), fJoPos(a.Vec.Now, tBy), a.Vec.Ang, tBy, dPos, False, 1, 1, 1, 1)
        Next
        For s As Integer = 0 To 1
            p = New Pen(AColor(s), 1)
            For k As Integer = 0 To 4
                With ffiAlloD(s, GC.SelStage).Dat(k)
                    fi = .FID
                    If fi > -1 Then
                        tTo = 1
                        If rAUIDtoAi(ffiFD(s, fi).AUID(0)) = -1 Then tTo = 0.5
                        Common_GifDisp_Pos(g, GShip(s, ffiFD(s, fi).UD(0).B_SID), fJoPos(.oVec.Vec.Now, tBy), .oVec.Vec.Ang, 0.075, dPos, pFlg, tTo, 1, 1, 1)
                        Common_GifDisp_Pos(g, GLast(s, k), fJoPos(.oVec.Vec.Last, tBy), .oVec.Vec.LAng, 0.15, dPos, False, tTo, 1, 1, 1)
                    End If
                End With
            Next
        Next
        pPic.Image = Pic
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the galaxy map: the routes, the planets, and the stages with their names. The stages
    ''' that can be chosen are white, the selected one red, the others grey.
    ''' </summary>
    Private Sub DispMap()
        Dim Pic As New Bitmap(iBMap.Width, iBMap.Height)
        g = Graphics.FromImage(Pic)
        p = New Pen(Color.DimGray, 1)
        For i As Integer = 0 To UBound(PlaMst)
            For Each j As Integer In PlaMst(i).KouroID
                Com_Line(g, p, PlaMst(i).Pos, PlaMst(j).Pos)
            Next
        Next
        For i As Integer = 0 To UBound(PlaMst)
            GDraw_Custam_Pos(g, PlaMst(i).Pos, GPla(i), PlaMst(i).r * 2 / GPla(i).Width)
        Next
        For i As Integer = 0 To UBound(BMst)
            p = New Pen(Color.DimGray, 1)
            If i <= StageMax() Then p = New Pen(Color.White, 1)
            If i = GC.SelStage Then p = New Pen(Color.Red, 2)
            ComCirclDisp_Pos(g, BMst(i).A_Pos, dPos, StageR)
            g.DrawString((i + 1) & " " & BMst(i).A_Name, Font, New SolidBrush(p.Color), BMst(i).A_Pos.x + StageR, BMst(i).A_Pos.y - StageR)
        Next
        iBMap.Image = Pic
        g.Dispose()
    End Sub

    Private Sub DispInfo()
        Dim msg As String = ""
        stKa(msg, (GC.SelStage + 1) & " " & BMst(GC.SelStage).A_Name & "　" & RetYMD(GC.GTIME, GC.PSide) & NL(1))
        stKa(msg, "国庫 " & GetYosan(GC.A_Yosan, "万", rMoneyTani(GC.PSide, "", 0), True) & NL(1))
        stKa(msg, retSideFnoName(SelSide, SelFi(SelSide), 0) & " " & retName_AUID(ffiFD(SelSide, SelFi(SelSide)).AUID(0), 1, ""))
        lInfo.Text = msg
    End Sub

    Private Sub iBMap_MouseUp(sender As Object, e As MouseEventArgs) Handles iBMap.MouseUp
        Dim tPos As vXyz
        SetClPos(tPos, e)
        For i As Integer = 0 To StageMax()
            If rePosTrue(tPos, BMst(i).A_Pos, StageR) Then
                GC.SelStage = i
                se_pi()
                FirstReDispAll()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub iFj_MouseUp(sender As Object, e As MouseEventArgs) Handles iFj0.MouseUp, iFj1.MouseUp, iFj2.MouseUp, iFj3.MouseUp, iFj4.MouseUp
        ' The fleet whose commanders iAss shows.
        SelFi(SelSide) = CInt(fRight(sender.Name, 1))
        se_pi()
        FirstReDispAll()
    End Sub

    Private Sub lbYou_MouseUp(sender As Object, e As MouseEventArgs) Handles lbYou.MouseUp
        Dim n As Integer = lbYou.IndexFromPoint(e.Location)
        If n < 0 Then Exit Sub
        If e.Button = MouseButtons.Left Then
            ' In mode 2, f_0TList checks the pick against the post (TyakuninChk_Yousyoku) and leaves
            ' it in pSelAUID.
            SelSide = GC.PSide
            pSelIPn = n
            pSelAUID = ""
            TLstFlg1 = 2
            se_Qui("402", 1)
            f_0Show()
            If pSelAUID <> "" Then IPMst(GC.PSide).b(n).AdUID = pSelAUID
        Else
            se_Pyui()
            IPMst(GC.PSide).b(n).AdUID = ""
        End If
        Save_IPDat()
        ZenKanKeisan()
        FirstReDispAll()
    End Sub

    Private Sub bu_Click(sender As Object, e As EventArgs) Handles buHensei.Click, buAssign.Click, buPlace.Click, buDispatch.Click,
        buTeitoku.Click, buTList.Click, buBoard.Click, buMusic.Click, buReset.Click, buMapEdit.Click, buEditPeru.Click, buAssess.Click
        se_pi()
        Select Case sender.Name
            Case "buHensei" : f_11Show()
            Case "buAssign"
                ' f_12Assign has fleets 0 to 4 of each side; f_11Hensei and f_14dispatch select up to 17.
                For s As Integer = 0 To 1
                    rMinMax(SelFi(s), 0, 4)
                Next
                f_12Show()
            Case "buPlace" : f_13Show()
            Case "buDispatch" : f_14Show()
            Case "buTeitoku"
                f19_SelSide = SelSide
                f_19Show("")
            Case "buTList"
                TLstFlg1 = 3
                f_0Show()
            Case "buBoard" : f_18Show()
            Case "buMusic" : f_50Show()
            Case "buReset" : f_01Show()
            Case "buMapEdit" : l_mapEditShow()
            Case "buEditPeru" : f_900Show()
            Case "buAssess" : f_30Show()
        End Select
        FirstReDispAll()
    End Sub

    Private Sub buSyutugeki_Click(sender As Object, e As EventArgs) Handles buSyutugeki.Click
        Syutugeki()
    End Sub
End Class
