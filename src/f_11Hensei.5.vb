' Drives a fleet-organization screen with six face slots per fleet. Each slot shows a unit's post,
' name, abilities and portrait with a grade badge, or the slot's post name when it is empty. The
' current side, fleet and slot are kept in SelSide, SelFi(SelSide) and SelFoi, which the handlers
' share. After any change to a slot, the attack assignment or the squadrons, the handlers rebuild
' the faces, run DispSentai, then CalcFleetPow and then DispFleetPow. Two floating labels, lpName
' and iInfo, act as hover popups: they are hidden by moving their Left to Me.Width, and a
' ship-type picker (panShips with buS0–buS5) chooses the type used when squadrons are added.
Option Strict Off
Option Explicit On

Partial Public Class f_11Hensei
    Inherits System.Windows.Forms.Form

    '配置データ

    '写真.グラデーション用

    Private Sub iFace_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iFace0.MouseMove, iFace1.MouseMove, iFace2.MouseMove, iFace3.MouseMove, iFace4.MouseMove, iFace5.MouseMove
        ' When lpName is parked at Me.Width, its hidden position set by the right-click and leave
        ' handlers, hovering a face does not bring it back.
        If lpName.Left = Me.Width Then Exit Sub

        Dim sName As String, uPos As m_3DMapJikken.vXyz

        sName = sender.name
        SelSide = SelSide
        SelFi(SelSide) = SelFi(SelSide)

        ' The slot index is the last character of the control name, so iFace3 gives 3; Option
        ' Strict Off converts the string.
        SelFoi = fRight(sName, 1)
        lpName.BackColor = Color.PaleTurquoise
        ' The label is pink for side 0 and turquoise otherwise, matching the fleet button
        ' highlight in buClick.
        If SelSide = 0 Then lpName.BackColor = Color.Pink

        Dim iSen_
        iSen_ = iFa(SelFoi)
        iSen_.BringToFront()
        ' Places the popup at the face's left edge, 1 pixel below its bottom.
        uPos.x = iSen_.left
        uPos.y = iSen_.top + iSen_.height + 1


        Dim AbiID As Long, sAUID As String
        sAUID = ffiFD(SelSide, SelFi(SelSide)).AUID(SelFoi)
        AbiID = rAUIDtoAi(sAUID)
        ' The popup is updated only when the slot's AUID resolves to an index above -1; an empty
        ' slot leaves lpName as it was.
        If AbiID > -1 Then
            '名前
            Dim w As String = ""

            ' The first line is the unit's post, the second its name.
            sKa(w, retAUIDtoSyokuseki(sAUID, 0) & NL(1))
            sKa(w, retNameAbiCreNext(sAUID, 0))

            lpName.Text = w

            lpName.BringToFront()
            Call SetObj(lpName, uPos.x, uPos.y, 0, 0)

            ' The first fallback shifts 2 px right and 2 px down. The second fallback clamps to
            ' the right edge, so with ClientSize.Width 800 and a label 150 wide, x becomes 647.
            If lpName.Left + lpName.Width > Me.ClientSize.Width Then
                uPos.x = iSen_.left + 2
                uPos.y = iSen_.top + iSen_.height + 3
                Call SetObj(lpName, uPos.x, uPos.y, 0, 0)
            End If

            If lpName.Left + lpName.Width > Me.ClientSize.Width Then
                uPos.x = Me.ClientSize.Width - lpName.Width - 3
                Call SetObj(lpName, uPos.x, uPos.y, 0, 0)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Left-click opens a list for the slot, right-click clears it. The slot comes from the
    ''' control's Tag rather than its name, so iFace, lAbi and lN controls share one handler.
    ''' </summary>
    Private Sub iFace_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iFace0.MouseUp, iFace1.MouseUp, iFace2.MouseUp, iFace3.MouseUp, iFace4.MouseUp, iFace5.MouseUp, lAbi0.MouseUp, lAbi1.MouseUp, lAbi2.MouseUp, lAbi3.MouseUp, lAbi4.MouseUp, lAbi5.MouseUp, lN0.MouseUp, lN1.MouseUp, lN2.MouseUp, lN3.MouseUp, lN4.MouseUp, lN5.MouseUp
        Dim s3 As String

        s3 = sender.tag
        SelFoi = s3

        If e.Button = MouseButtons.Left Then
            pub_SelAUID(SelSide) = ffiFD(SelSide, SelFi(SelSide)).AUID(SelFoi)

            TLstFlg1 = 1
            ' Slot 0 opens the card list and slots 1–3 open the ability list. Slots 4 and 5 leave
            ' TListID at its previous value.
            Select Case SelFoi
                Case 0
                    TListID = 1 '壁紙カード一覧

                Case 1, 2, 3
                    TListID = 2 'アビリティ一覧

            End Select

            Call se_Qui("402", 1)
            Call f_0Show()
        Else

            Dim aid As Long, ww As fFleetData
            ww = ffiFD(SelSide, SelFi(SelSide))

            ' Clearing slot 1 while slot 2 is filled moves slot 2's unit into slot 1. SelFoi then
            ' switches to 2, so slot 2 is the one emptied.
            aid = rAUIDtoAi(ww.AUID(2))
            If SelFoi = 1 And aid > -1 Then
                ww.AUID(1) = ww.AUID(2)
                SelFoi = 2
            End If

            aid = rAUIDtoAi(ww.AUID(SelFoi))
            ' The sound plays only when the slot really held a unit.
            If aid > -1 Then
                Call se_Kati()

            End If

            ww.AUID(SelFoi) = ""

            lpName.Left = Me.Width

            Dim i As Integer

            ' Any of the ten squadrons whose B_AtcNo points at the emptied slot is reset to 0.
            ' After the shift above, squadrons pointing at slot 1 keep pointing there and now
            ' refer to the moved unit.
            For i = 0 To 9
                With ww.UD(i)
                    If .B_AtcNo = SelFoi Then
                        .B_AtcNo = 0
                    End If
                End With
            Next
        End If

        ' Faces are redrawn before AutoAtcSet reassigns attacks. The power must be calculated
        ' before it is displayed.
        Call sT_AssignSet(SelSide)

        Call AutoAtcSet(SelSide, SelFi(SelSide))
        Call DispSentai()
        Call CalcFleetPow(SelSide, SelFi(SelSide))
        Call DispFleetPow(SelSide, SelFi(SelSide))

    End Sub

    ''' <summary>
    ''' With the default pFlg of -1, both sides 0 and 1 are processed; otherwise only side pFlg is.
    ''' iFa, lNa and lAbi are a single set of six controls, so with both sides, side 1 overwrites
    ''' side 0.
    ''' </summary>
    Public Sub sT_AssignSet(Optional ByVal pFlg As Integer = -1)
        Dim pSide As Integer = 0, pSide2 As Integer = 1, i As Integer, j As Integer, lu As Integer

        Dim gPos As GradePos, aid As Long, msg As String
        Dim fx As Single
        If pFlg > -1 Then
            pSide = pFlg
            pSide2 = pFlg
        End If

        For i = pSide To pSide2
            For j = 0 To 5
                lu = i
                ' fx scales the grade badge by the face width relative to iDFace. The badge sits
                ' at a fifth of the width and a sixth of the height above the bottom, so a 120×150
                ' face gives (24, 125).
                fx = iFa(j).width / iDFace.Width
                gPos.Pos.x = iFa(j).width / 5
                gPos.Pos.y = iFa(j).Height - (iFa(j).Height / 6) '左下
                gPos.by = f_11gPos.by * fx
                msg = ""
                aid = rAUIDtoAi(ffiFD(lu, SelFi(lu)).AUID(j))
                If aid > -1 Then
                    With AMst(aid)

                        '参爺の名前
                        msg = ""
                        sKa(msg, retAUIDtoSyokuseki(.A_UniID, 1) & NL(1))
                        sKa(msg, retName_AUID(.A_UniID, 1, ""))
                        lNa(j).Text = msg

                        msg = retf11Abi(.A_UniID, j, " ")
                        lAbi(j).text = msg

                        '写真の表示
                        PicLoadFace(.C_FaceFile, iFa(j))

                        ' The grade image for this side and rank is drawn onto a fresh bitmap that
                        ' replaces iFa(j).Image. The previous image is disposed only after the
                        ' swap, so the control never holds a disposed image.
                        Dim hBM As New Bitmap(CInt(iFa(j).width), CInt(iFa(j).height))
                        g = Graphics.FromImage(hBM)
                        Dim hKMP As Image
                        hKMP = GGrade(i, AMst(aid).B_RankID(1))
                        GDraw_Custam_Pos(g, gPos.Pos, hKMP, gPos.by, False)
                        Dim oldImg As Image = iFa(j).Image
                        iFa(j).Image = hBM
                        If oldImg IsNot Nothing Then oldImg.Dispose()
                        g.Dispose()
                    End With
                Else

                    ' An empty slot clears both picture layers and shows only the slot's post
                    ' name, with a blank ability line.
                    picClear(iFa(j))
                    sKa(msg, reSyokusekiName(lu, SelFi(lu), j, 1) & NL(1))

                    lNa(j).text = msg
                    Dim sg As String = retf11Abi("", j, " ")
                    lAbi(j).text = sg


                End If
            Next
        Next
        ' The main form is refreshed for SelSide even when pFlg named the other side.
        f_10First.AssignSet(SelSide)
        lFlHoseiSet()

    End Sub
    '艦隊能力補正の表示
    Public Sub lFlHoseiSet()
        ' Lists the six fleet modifiers D_Hosei(0..5), each rounded to 2 decimals, after its
        ' ability name.
        Dim msg As String = "", i As Integer

        sKa(msg, "艦隊能力補正" & NL(1))
        For i = 0 To 5
            sKa(msg, reAbiName(i, 1) & " ")
            stKa(msg, fRound(ffiFD(SelSide, SelFi(SelSide)).D_Hosei(i), 2) & "　")
        Next

        lFlHosei.Text = msg

    End Sub
    Public Sub picClear(ByVal pPicBox As PictureBox)
        pPicBox.Image = Nothing
        pPicBox.BackgroundImage = Nothing
    End Sub
    ''' <summary>
    ''' The main form is redrawn before this form is disposed.
    ''' </summary>
    Private Sub buOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buOk.Click
        Call se_Kati()
        Call f_10First.FirstReDispAll()
        Me.Dispose()

    End Sub
    Private Sub iJin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles iJin.MouseLeave
        Call ClClear()

    End Sub

    ''' <summary>
    ''' Re-runs the automatic attack assignment for the current fleet without touching the slots,
    ''' then refreshes.
    ''' </summary>
    Private Sub buAtcReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buAtcReset.Click
        Call AutoAtcSet(SelSide, SelFi(SelSide))

        Call se_Kati()

        Call DispSentai()
        Call CalcFleetPow(SelSide, SelFi(SelSide))
        Call DispFleetPow(SelSide, SelFi(SelSide))

    End Sub

    Private Sub buPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buPlu0.Click, buPlu1.Click
        Dim pN As Integer

        ' buPlu0 removes a squadron and buPlu1 adds one. CalcAllFleetData then runs before the
        ' display.
        Select Case CInt(fRight(sender.name, 1))
            Case 0 'minus
                pN = -1
            Case 1 'plus
                pN = 1
        End Select

        Call PluMiSentai(pN)
        Call CalcAllFleetData()
        Call DispSentai()
        Call CalcFleetPow(SelSide, SelFi(SelSide))
        Call DispFleetPow(SelSide, SelFi(SelSide))

    End Sub

    ''' <summary>
    ''' Adds or removes one squadron of the current fleet by setting its ship count.
    ''' </summary>
    Public Sub PluMiSentai(ByVal pN As Integer)
        Dim ud As Integer, spres As Integer, uVBn As Integer, sid As Integer

        ud = UIDSagasu(pN)


        ' A result from -1 to 2 is ignored: either no squadron was found, or it is one of the
        ' first three, which these buttons never change.
        Select Case ud
            Case -1 To 2

            Case Else
                spres = SMst1(SelSide, f11_SID(SelSide)).C_Hoyuu(2)
                With ffiFD(SelSide, SelFi(SelSide)).UD(ud)
                    ' Adding uses the type picked in panShips (f11_SID). When none of that type is
                    ' held, that is when C_Hoyuu(2) is 0, NextSID is called on sid before it is
                    ' stored. The squadron then gets the type's per-squadron count C_Fleet(0).
                    If pN = 1 Then 'プラスの時は一隻ずつ増えるｘｘ

                        'デフォルトのSID求めるｘｘ
                        sid = f11_SID(SelSide)
                        If spres = 0 Then
                            NextSID(SelSide, sid)
                        End If
                        .B_SID = sid
                        .oVec.GID = .B_SID

                        uVBn = SMst1(.A_Side, .B_SID).C_Fleet(0)
                    End If
                    If pN = -1 Then
                        ' Removing only zeroes the ship count; B_SID stays as it was.
                        uVBn = 0
                    End If
                    .D_Ships(0) = uVBn
                End With

                Call se_Qui("501", 1)

        End Select
    End Sub
    ''' <summary>
    ''' With pN = 1, returns the lowest squadron with no ships and stops there. With pN = -1, keeps
    ''' overwriting and so returns the highest squadron that has ships. Any other value, or no
    ''' match, returns -1. For ships in squadrons 0–4, plus gives 5 and minus gives 4.
    ''' </summary>
    Public Function UIDSagasu(ByVal pN) As Integer
        Dim i As Integer

        UIDSagasu = -1
        For i = 0 To 9
            With ffiFD(SelSide, SelFi(SelSide)).UD(i)

                Select Case pN
                    Case 1
                        If .D_Ships(0) = 0 Then UIDSagasu = i : Exit For
                    Case -1
                        If .D_Ships(0) > 0 Then UIDSagasu = i
                End Select
            End With
        Next


    End Function

    ''' <summary>
    ''' Opens the picker on mouse move as well as click, so the sound and DispZansuu run on every
    ''' move over buSID.
    ''' </summary>
    Private Sub buSID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buSID.MouseMove, buSID.Click
        panShips.Visible = True

        Call se_Kati()
        Call DispZansuu()

    End Sub

    ''' <summary>
    ''' Hides both popups by parking them at Me.Width and drops iInfo's text image.
    ''' </summary>
    Private Sub buSID_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles buSID.MouseLeave
        lpName.Left = Me.Width
        iInfo.Left = Me.Width
        iInfo.BackgroundImage = Nothing

    End Sub
    ''' <summary>
    ''' Has no declared return type, so it returns Object holding the text. The per-squadron sortie
    ''' cost is cost × C_Fleet(0) × 0.05, so cost 200 with 4 ships gives 40 for GetYosan to format.
    ''' Crew is multiplied by the same count, and full-width spaces in C_Info become line breaks.
    ''' </summary>
    Public Function GetShipComent(ByVal pSide As Integer, ByVal pSID As Integer)
        Dim s4 As String, cost As Long, crew As Long, s2 As String, s5 As String, flex As Long, Length As Single, Width As Single, Height As Single, Weapon As String

        GetShipComent = ""

        With SMst1(pSide, pSID)
            s4 = .A_Name
            cost = .C_Cost(0)
            crew = .C_Crew(0)
            s2 = .C_Info
            s5 = s2.Replace("　", NL(1))

            flex = .C_Fleet(0)

            Length = .D_Length
            Width = .D_Width
            Height = .D_Height

            Weapon = .D_Weapon
        End With

        Dim s6 As String = ""


        stKa(s6, RetStrL(s4, 4, "　") & "　" & ReConma(flex, "隻 /戦隊", 0) & NL(1))
        stKa(s6, "出撃費用　" & GetYosan(cost * flex * 0.05, "万", rMoneyTani(pSide, "", 0), False) & " /戦隊" & NL(1))
        stKa(s6, "兵員　　　" & ReConma(crew * flex, "名 /戦隊", 0) & NL(1))
        stKa(s6, NL(1))
        stKa(s6, s5)

        GetShipComent = s6

    End Function
    ''' <summary>
    ''' Shows the ship type's GetShipComent text in iInfo; the caller places iInfo.
    ''' </summary>
    Public Sub DispInfo_ShipComent(pSide As Integer, pSID As Integer)
        iInfoDisp(GetShipComent(pSide, pSID))
    End Sub
    ''' <summary>
    ''' Paints pStr into iInfo.BackgroundImage in lpName's font and sizes iInfo to the text.
    ''' </summary>
    Private Sub iInfoDisp(pStr As String)
        ' fnt, sf, rect and g are form-level fields shared with other drawing code. The text
        ' starts 2 px in, and iInfo is 4 px larger than the measured size, giving a margin on each
        ' side.
        fnt = lpName.Font
        sf = New StringFormat
        Dim sz As Size = TextRenderer.MeasureText(pStr, fnt)
        rect = New RectangleF(2, 2, sz.Width, sz.Height)
        iInfo.Size = New Size(sz.Width + 4, sz.Height + 4)
        Dim bmp As New Bitmap(iInfo.Width, iInfo.Height)
        g = Graphics.FromImage(bmp)
        g.DrawString(pStr, fnt, Brushes.Black, rect, sf)
        g.Dispose()
        iInfo.BackgroundImage = bmp
    End Sub

    ''' <summary>
    ''' Returns "" when the side or SID is -1. Only pFlg 0 builds text; any other value also returns
    ''' "". The text matches GetShipComent except for the blank line before the description and the
    ''' spacing around the slashes.
    ''' </summary>
    Public Function GetName_Ship(ByVal pSide As Integer, ByVal pSID As Integer, Optional ByVal pFlg As Integer = 0) As String
        Dim s3 As String, cost As Long, crew As Long, s2 As String, s5 As String, flex As Long
        GetName_Ship = ""
        If pSide = -1 Then Exit Function
        If pSID = -1 Then Exit Function

        Dim s4 As String = ""

        With SMst1(pSide, pSID)
            s3 = .A_Name
            cost = .C_Cost(0)
            crew = .C_Crew(0)
            s2 = .C_Info
            s5 = s2.Replace("　", NL(1))

            flex = .C_Fleet(0)
            Select Case pFlg
                Case 0
                    stKa(s4, RetStrL(s3, 4, "　") & "　" & ReConma(flex, "隻/戦隊", 0) & NL(1))
                    stKa(s4, "出撃費用　" & GetYosan(cost * flex * 0.05, "万", rMoneyTani(pSide, "", 0), False) & "/戦隊" & NL(1))
                    stKa(s4, "兵員　　　" & ReConma(crew * flex, "名/戦隊", 0) & NL(1))
                    stKa(s4, s5)
            End Select
        End With

        GetName_Ship = s4

    End Function

    ''' <summary>
    ''' Resets every fleet button to WhiteSmoke, then highlights the chosen fleet pink, or turquoise
    ''' for side 1, before redrawing.
    ''' </summary>
    Private Sub buClick(ByVal pFi As Integer)
        Dim i As Integer

        For i = 0 To UBound(oBu)
            oBu(i).backcolor = Color.WhiteSmoke
        Next

        Dim xx As Color

        xx = Color.Pink
        If SelSide = 1 Then
            xx = Color.PaleTurquoise
        End If


        oBu(pFi).backcolor = xx

        oBu(pFi).visible = True


        Call buClick2()
    End Sub

    ''' <summary>
    ''' FleetDisp does nothing, so this redraws the squadrons and then the faces of the current side
    ''' only.
    ''' </summary>
    Public Sub buClick2()
        Call FleetDisp()

        Call DispSentai()
        Call sT_AssignSet(SelSide)

    End Sub
    Public Sub FleetDisp()

    End Sub
    Private Sub buSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buSide.Click

        ' Switching sides is blocked while GC.st10Clear for the player's side is 0; the sound
        ' still plays.
        Call se_Kati()
        If GC.st10Clear(GC.PSide) = 0 Then
            Exit Sub
        End If

        Call sHan01(SelSide)
        Call buSideClick(SelSide)

        Call Set_ShipsButton()

        Call CalcFleetPow(SelSide, SelFi(SelSide))
        Call DispFleetPow(SelSide, SelFi(SelSide))

    End Sub

    Private Sub buS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buS1.Click, buS0.Click, buS5.Click, buS4.Click, buS3.Click, buS2.Click

    End Sub

    ''' <summary>
    ''' The button digit indexes pr_HaveShips, which gives the ship-type ID whose description is
    ''' shown beside buSID.
    ''' </summary>
    Private Sub buS_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles buS5.MouseMove, buS4.MouseMove, buS3.MouseMove, buS2.MouseMove, buS1.MouseMove, buS0.MouseMove
        Dim no As Integer

        no = fRight(sender.name, 1)
        Dim u As Integer
        u = pr_HaveShips(no)
        DispInfo_ShipComent(SelSide, u)

        Call HaichiYosumi(iInfo, buSID, 8, panShips.Left + 20, 0)

        iInfo.Visible = True

    End Sub

    ''' <summary>
    ''' A left click makes the hovered type the one PluMiSentai will use and shows held over total
    ''' (C_Hoyuu(2)/C_Hoyuu(0)). Any button closes the picker.
    ''' </summary>
    Private Sub buS_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles buS1.MouseUp, buS0.MouseUp, buS5.MouseUp, buS4.MouseUp, buS3.MouseUp, buS2.MouseUp
        Dim no As Integer

        If e.Button = MouseButtons.Left Then
            no = fRight(sender.name, 1)
            Dim u As Integer
            u = pr_HaveShips(no)
            f11_SID(SelSide) = u
            buSID.BackgroundImage = GSCard(u)
            lBuS.Text = SMst1(SelSide, u).C_Hoyuu(2) & " " & NL(1) & "/" & SMst1(SelSide, u).C_Hoyuu(0)
            Call se_Kati()
        End If

        panShips.Visible = False

    End Sub

    ''' <summary>
    ''' Moving over the picker's background hides both popups.
    ''' </summary>
    Private Sub panShips_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panShips.MouseMove
        lpName.Left = Me.Width
        iInfo.Left = Me.Width

    End Sub

    Private Sub panShips_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panShips.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            panShips.Visible = False
        End If

    End Sub

    Private Sub panShips_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panShips.Paint

    End Sub

    Private Sub f_11Hensei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub f_11Hensei_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, iFSpec.MouseClick, lN5.MouseClick, lN4.MouseClick, lN3.MouseClick, lN2.MouseClick, lN1.MouseClick, lN0.MouseClick, lHosei.MouseClick, lFlHosei.MouseClick, lFPow.MouseClick, lAbi5.MouseClick, lAbi4.MouseClick, lAbi3.MouseClick, lAbi2.MouseClick, lAbi1.MouseClick, lAbi0.MouseClick
        ' This parses as (e.Button = Right) = False, so every button except the right one returns
        ' early.
        If e.Button = Windows.Forms.MouseButtons.Right = False Then
            Exit Sub
        End If

        Call se_Pyui()

        ' A right click closes the screen like OK, but with a different sound.
        Call f_10First.FirstReDispAll()

        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Moving over the form outside the picker closes it.
    ''' </summary>
    Private Sub f_11Hensei_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If panShips.Visible Then
            panShips.Visible = False
        End If

    End Sub

    Private Sub lHosei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lHosei.Click

    End Sub

    Private Sub iJin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iJin.Click

    End Sub

    Private Sub bu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu0.Click, bu1.Click, bu2.Click, bu3.Click, bu4.Click, bu5.Click, bu6.Click, bu7.Click, bu8.Click, bu9.Click, bu10.Click, bu11.Click, bu12.Click, bu13.Click, bu14.Click, bu15.Click, bu16.Click, bu17.Click
        Dim no As Integer

        ' The fleet index is the text after "bu", so bu12 gives 12. Clicking the fleet already
        ' selected does nothing.
        no = Mid(sender.name, 3)

        If no = SelFi(SelSide) Then
            Exit Sub
        End If

        SelFi(SelSide) = no

        Call se_Kati()
        Call buClick(SelFi(SelSide))

        Call DispFleetPow(SelSide, SelFi(SelSide))

    End Sub

    Private Sub bu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bu0.MouseMove, bu1.MouseMove, bu2.MouseMove, bu3.MouseMove, bu4.MouseMove, bu5.MouseMove, bu6.MouseMove, bu7.MouseMove, bu8.MouseMove, bu9.MouseMove, bu10.MouseMove, bu11.MouseMove, bu12.MouseMove, bu13.MouseMove, bu14.MouseMove, bu15.MouseMove, bu16.MouseMove, bu17.MouseMove

    End Sub

    Private Sub f_11Hensei_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The tutorial appears automatically only on the first show; the flag is set after it is
        ' displayed.
        If GC.tFlg(3) = 0 Then
            Call f_11Tuto3(0)

            GC.tFlg(3) = 1
        End If
    End Sub

    Private Sub chkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHelp.Click
        ' Reopens the same tutorial on demand with pOkID 1; the automatic first show passes 0.
        Call f_11Tuto3(1)

    End Sub
    Private Sub f_11Tuto3(ByVal pOkID As Integer)
        ' Loads tutorial message block 3000 before Show_fMsg displays it.
        Call ReadtutoRenzokumsg(3000)
        Call Show_fMsg("", pOkID, 0, -1, 300, "001", 0, "", 1, "")

    End Sub

    Private Sub sBar0_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sBar0.ValueChanged
        ' Updates are ignored while the form is hidden or prsBarflg is set, so programmatic bar
        ' changes don't feed back. The bar value must be a valid index for cmbSJ.
        If Me.Visible = False Then
            Exit Sub
        End If

        If prsBarflg Then
            Exit Sub
        End If

        cmbSJ.SelectedIndex = sBar0.Value

        Call Disp_SJ_bef(0)
    End Sub

    ''' <summary>
    ''' Performs the same sync as ValueChanged but without the visibility check.
    ''' </summary>
    Private Sub sBar0_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sBar0.Scroll
        If prsBarflg Then
            Exit Sub
        End If

        cmbSJ.SelectedIndex = sBar0.Value

        Call Disp_SJ_bef(0)

    End Sub

    ''' <summary>
    ''' Mirrors sBar0 for cmbAJ. The value must be a valid index into cmbAJ.
    ''' </summary>
    Private Sub sBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sBar1.ValueChanged
        If Me.Visible = False Then
            Exit Sub
        End If
        If prsBarflg Then
            Exit Sub
        End If

        cmbAJ.SelectedIndex = sBar1.Value

        Call Disp_AJ_bef()
    End Sub

    Private Sub sBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sBar1.Scroll
        If prsBarflg Then
            Exit Sub
        End If

        cmbAJ.SelectedIndex = sBar1.Value

        Call Disp_AJ_bef()

    End Sub

End Class
