''' <summary>
''' Shows a message dialog whose layout and follow-up action depend on fMsgP.DispID, and reports the
''' result in fMsgP.rOkFlg: 1 for decide, 2 for withdraw. fMsg_StartSettei must run first. It resets
''' state, sets the buttons from fMsgP.DispBu and loads the face, then calls Disp_lEx0 to work out
''' the allowed range and Disp_lEx to draw the text. For ship building (100) and recruitment (101),
''' the step buttons move tDbl within tMax and redraw through Disp_lEx, and buOk100 writes the
''' amount into the shared game state before closing. For message lists (200) and tutorial pages
''' (300), lMsgN walks the list, and OK closes only after the last entry.
''' </summary>
Public Class fMsg

    ''' <summary>
    ''' Both are reset to 0 at start; buOk100_Cli applies an increase only when they are equal.
    ''' </summary>
    Dim mPage As Integer
    Dim MaxPage As Integer

    ''' <summary>
    ''' The amount currently selected; the step buttons change it and Disp_lEx prints it.
    ''' </summary>
    Dim tDbl As Double '追加数計算用
    ''' <summary>
    ''' tMax(0) is the largest allowed amount, and tMax(1) is both the step size and the smallest
    ''' amount; Disp_lEx0 sets both.
    ''' </summary>
    Dim tMax(1) As Double
    Dim tRD(1) As String
    Dim AppMin(1) As Single
    ''' <summary>
    ''' Index of the MsgL or MsgTuL entry on screen; it starts at 0 and OK moves it forward.
    ''' </summary>
    Dim lMsgN As Integer 'メッセージ群用カウンタ
    Dim KeepCnt As Integer

    Private Sub fMsg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' A user close is cancelled and sent down the same cancel or OK path as the buttons, so
        ' rOkFlg is set there.
        If e.CloseReason = CloseReason.UserClosing And Not IsDisposed Then
            ' 終了処理をキャンセルする
            e.Cancel = True
            If buCancel.Visible = True Then
                buCancel_Cli()
            Else
                buOk_Cli()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The result defaults to withdraw (2), so a dialog closed without deciding counts as
    ''' cancelled.
    ''' </summary>
    Public Sub fMsg_StartSettei()

        Text = "　" 'タイトルバー非表示
        ObjExDisp(False)
        Call GetTuuKaTani(tRD)

        buOk.BringToFront()
        buCancel.BringToFront()

        mPage = 0 'ページ数リセット
        MaxPage = 0
        tDbl = 0 '艦船建艦数リセット
        fMsgP.rOkFlg = 2 '決定フラグデフォルト設定

        buOk.Visible = True
        buCancel.Visible = True

        buOk.Text = "決定"
        buCancel.Text = "撤回"

        ' JuuyouID 1 recolors OK, and fMsg_MouseUp passes it on so that body clicks do not
        ' confirm.
        If fMsgP.JuuyouID = 1 Then
            buOk.BackColor = AColor(3)
        End If

        ' DispBu 0 leaves only OK, and 4 relabels the pair Yes/No; other values keep decide and
        ' withdraw.
        Select Case fMsgP.DispBu
            Case 0
                buCancel.Visible = False
            Case 1

            Case 4
                buOk.Text = "Yes"
                buCancel.Text = "No"
        End Select

        ' This is the default text; Disp_lEx replaces it only when it builds a non-empty title.
        lmsg.Text = fMsgP.msgStr


        Dim F_Go As String = ""

        If fMsgP.msgAID = -1 Then fMsgP.msgAID = getOpeID(fMsgP.msgSide)
        Call Name_FaceChange(fMsgP.msgAID, fMsgP.AdGazoFile)


        '-------------------------------------------------
        Select Case fMsgP.DispID

            Case -1 'レ点用
                Call ObjExDisp(False)
                ' The picture handed to Show_fMsg is shown as a tutorial page's picture is.
                If fMsgP.Gazofile <> "" Then Call Pic_GazoChange(fMsgP.Gazofile)
            ' These IDs rename a formation: Disp_lEx0 swaps the steppers for the name box, and
            ' Disp_lEx fills that box.
            Case 120, 121
                buOk100.BringToFront()
                Call Disp_lEx0()

                Call Disp_lEx()

            ' Lists start at their first entry; the amount controls stay hidden from the
            ' ObjExDisp(False) call above.
            Case 200, 300
                lMsgN = 0
                Call Disp_lEx()

            Case Else
                Call ObjTrue()
                Call Disp_lEx0()

                Call Disp_lEx()
        End Select


        '------------------------------------------------------------------------
    End Sub

    Sub ObjTrue()
        buOk100.BringToFront()

        Call ObjExDisp(True)
    End Sub

    Sub ObjExDisp(pFlg As Boolean)
        lEx.Visible = pFlg '説明表示窓

        bu00.Visible = pFlg
        bu01.Visible = pFlg
        bu00.BringToFront()
        bu01.BringToFront()

        bu10.Visible = pFlg
        bu11.Visible = pFlg
        bu10.BringToFront()
        bu11.BringToFront()

        lPm0.Visible = pFlg
        lPm1.Visible = pFlg

        txtName.Visible = pFlg
    End Sub

    ''' <summary>
    ''' Maps DispID 100, 101, 102, 120 and 121 to cases 0, 1, 2, 20 and 21, and for cases 0 and 1
    ''' fills tMax and a starting tDbl.
    ''' </summary>
    Sub Disp_lEx0() 'To 特定メッセージ用

        Dim maxX As Long
        Dim HoyuuNum As Long
        Dim ShipSt As Integer
        Dim PSd As Integer

        ShipSt = fMsgP.DispID - 100

        Select Case ShipSt
            Case 0 '建艦ボタンだったら追加数を計算

                Call msgInputCase(False)

                Dim SMs(,) As ShipMst1

                PSd = GC.PSide

                SMs = SMst1
                ' A_Yosan is kept in units of 10,000 RM, so the cost is scaled by 0.0001 before
                ' dividing; a budget of 500 and a cost of 2,000,000 allow 500 / 200 = 2 ships.
                maxX = CalcDiv(GC.A_Yosan, SMs(PSd, msg_SelS).C_Cost(0) * 0.0001)

                tMax(1) = 10
                tMax(0) = fRound(maxX, 0)

                Dim MaxU As Long

                ' This cap keeps holdings within (C_Fleet(0) + 150) * 20; with C_Fleet(0) at 10
                ' and 1,000 held, 2,200 more are allowed.
                MaxU = (SMs(PSd, msg_SelS).C_Fleet(0) + 150) * 20 - SMs(PSd, msg_SelS).C_Hoyuu(0)

                If tMax(0) > MaxU Then
                    tMax(0) = MaxU
                End If


                ' Len(Trim(...)) counts the digits of the maximum; above three digits the step
                ' becomes 10^(digits-2), so 12,345 gets a step of 1,000.
                If Len(Trim(tMax(0))) > 3 Then
                    tMax(1) = 10 ^ (Len(Trim(tMax(0))) - 2) '追加ボタンの最小値単位
                End If

                ' Starts near half the maximum, rounded to a whole step: 12,345 gives about 6,172
                ' and so 6,000. Anything below one step is raised to one step.
                tDbl = fRound(fRound(tMax(0) * 0.5, 0) / tMax(1), 0) * tMax(1)
                If tDbl < tMax(1) Then tDbl = tMax(1)

            Case 1 '依頼


                Call msgInputCase(False)

                maxX = 100000000 '最大入営数1億

                ' Each recruit costs 500,000 RM, which is 50 budget units.
                HoyuuNum = CalcDiv(GC.A_Yosan, 50.0)
                tMax(1) = 100
                tMax(0) = fRound(HoyuuNum, 0)

                ' Above the ceiling of 100,000,000, the maximum becomes the ceiling less the
                ' troops already active.
                If tMax(0) > maxX Then
                    tMax(0) = maxX - GC.A_Heiin(0)
                End If


                If Len(Trim(tMax(0))) > 3 Then tMax(1) = 10 ^ (Len(Trim(tMax(0))) - 2)

                tDbl = fRound(fRound(tMax(0) * 0.5, 0) / tMax(1), 0) * tMax(1)
                If tDbl < tMax(1) Then tDbl = tMax(1)

            Case 2 '調整


            Case 20, 21

                Call msgInputCase(True)

        End Select


    End Sub

    Private Sub msgInputCase(pFlg As Boolean)
        '艦船改造ボタンだったら追加数を消して、入力欄を表示する
        Dim nFlg As Boolean

        nFlg = Not pFlg

        lPm0.Visible = nFlg
        lPm1.Visible = nFlg

        bu00.Visible = nFlg
        bu01.Visible = nFlg
        bu10.Visible = nFlg
        bu11.Visible = nFlg

        lEx.Visible = nFlg


        txtName.Visible = pFlg

    End Sub


    ''' <summary>
    ''' Rebuilds lEx (the amount line) and lmsg (the title block) from tDbl and lMsgN; each stepper
    ''' click and page change calls it again.
    ''' </summary>
    Sub Disp_lEx() 'EX表示

        Dim AddCost As Double

        Dim tmanFW As Integer
        Dim tStr As String = ""
        Dim msgTitle As String = ""
        Dim mStr() As String = {"", ""}
        Dim ttF() As Single = {50, 100} '便利用比率


        Dim SMs(,) As ShipMst1
        Dim PSd As Integer
        Dim sSi As Integer

        Select Case fMsgP.DispID
            Case 100
                '艦船追加建造

                SMs = SMst1
                PSd = GC.PSide
                sSi = msg_SelS '建造候補艦船のID

                tStr = ""
                tStr = ReConma(tDbl, "", 0) & "隻（最大 " & ReConma(tMax(0), "", 0) & "隻 - 最少 " & ReConma(tMax(1), "", 0) & "隻）"

                ' AddCost is in RM, and A_Yosan is multiplied by 10,000, so both budget figures
                ' share one unit.
                AddCost = tDbl * SMs(PSd, sSi).C_Cost(0)
                msgTitle = fMsgP.msgStr(0) + NL(1)
                msgTitle = msgTitle & "帝国軍標準" & SMs(PSd, sSi).A_Name & "　" & SMs(PSd, sSi).C_Hoyuu(0) & "隻 ⇒ " & SMs(PSd, sSi).C_Hoyuu(0) + tDbl & "隻" & NL(1)
                msgTitle = msgTitle & "軍務予算　" & GetYosan(GC.A_Yosan * 10000, "万", "", True) & "RM　 ⇒ " & GetYosan(GC.A_Yosan * 10000 - AddCost, "万", "", True) & "RM" & NL(1)
                msgTitle = msgTitle + NL(1)

                mStr(0) = GetYosan(AddCost, "万", "", True) & "RM"

                mStr(1) = GetYosan(SMs(PSd, sSi).C_Cost(0), "万", "", True) & "RM"

                tmanFW = Len(mStr(0))
                If tmanFW < Len(mStr(1)) Then tmanFW = Len(mStr(1))
                'F数ぞろえてからMsgTitleにセット
                msgTitle = msgTitle & "配備費用　" & tDbl & "隻　　　　" & RetStr(mStr(0), tmanFW, " ") & NL(1)
                msgTitle = msgTitle & "（帝国軍標準" & RetStrL(SMs(PSd, sSi).A_Name, 8, " ") & "　" & RetStr(mStr(1), tmanFW, " ") & "/隻 ）" & NL(1)


            Case 101

                tStr = ""
                tStr = ReConma(tDbl, "", 0) & "名（最大 " & ReConma(tMax(0), "", 0) & "名 - 最少 " & ReConma(tMax(1), "", 0) & "名）"


                ' 500,000 RM per recruit, matching Disp_lEx0 and TroopIn.
                AddCost = tDbl * 500000
                msgTitle = fMsgP.msgStr(0) + NL(1)
                msgTitle = msgTitle & "現役兵員　" & ReConma(GC.A_Heiin(0), "", 0) & "名 ⇒ " & ReConma(GC.A_Heiin(0) + tDbl, "", 0) & "名" & NL(1)
                msgTitle = msgTitle & "軍務予算　" & GetYosan(GC.A_Yosan * 10000, "万", "", True) & "RM　 ⇒ " & GetYosan(GC.A_Yosan * 10000 - AddCost, "万", "", True) & "RM" & NL(1)
                msgTitle = msgTitle + NL(1)

                mStr(0) = GetYosan(AddCost, "万", "", True) & "RM"

                mStr(1) = GetYosan(500000.0, "万", "", True) & "RM"

                tmanFW = Len(mStr(0))
                If tmanFW < Len(mStr(1)) Then tmanFW = Len(mStr(1))

                'F数ぞろえてからMsgTitleにセット
                msgTitle = msgTitle & "新規入営費用　" & ReConma(tDbl, "", 0) & "名　　　　" & RetStr(mStr(0), tmanFW, " ") & NL(1)
                msgTitle = msgTitle & "（費用" & RetStr(mStr(1), tmanFW, " ") & "/名 ）" & NL(1)

            Case 102

            Case 120, 121
                ' 120 edits JMst and 121 edits JDat; the current name seeds the text box.
                If fMsgP.DispID = 120 Then msgTitle = JMst(msg_JID).A_Name
                If fMsgP.DispID = 121 Then msgTitle = JDat(msg_JID).A_Name
                txtName.Text = msgTitle
                msgTitle = "陣形 " + msgTitle

                sKa(msgTitle, "を現状の陣形で更新します。" + NL(2))
                sKa(msgTitle, "下記入力欄に新しい陣形名称を入力してください。" + NL(1))

            Case 200

                tStr = ""
                ' Each entry has its own speaker, so the face is reloaded on every page; the
                ' second of five entries shows 2/5.
                msgTitle = MsgL(lMsgN).mStr

                Call Name_FaceChange(MsgL(lMsgN).mAdID, "")

                lPage.Text = lMsgN + 1 & "/" & MsgL.Length

            Case 300

                tStr = ""
                msgTitle = MsgTuL(lMsgN).mStr


                Call Pic_GazoChange(MsgTuL(lMsgN).GazoFile)

                ' A tutorial picture can resize the form, so the form is centred again after each
                ' page.
                Call DisplayMoveCenter(Me)

                lPage.Text = lMsgN + 1 & "/" & MsgTuL.Length

            Case Else

        End Select

        ' IDs without an amount leave lEx empty.
        lEx.Text = tStr

        If msgTitle <> "" Then lmsg.Text = msgTitle

    End Sub

    ''' <summary>
    ''' Centres the form in the working area; a 1920-wide area and a 700-wide form give Left 610.
    ''' </summary>
    Sub DisplayMoveCenter(pFrm As Form)
        Dim tMx As Integer
        Dim tMy As Integer

        tMx = SystemInformation.WorkingArea.Width
        tMy = SystemInformation.WorkingArea.Height

        pFrm.Location = New Point((tMx - pFrm.Width) / 2, (tMy - pFrm.Height) / 2)

    End Sub

    ''' <summary>
    ''' Loads a picture from TutoG, scales it to fit and grows the form around it; a missing file
    ''' restores the base size and clears the picture.
    ''' </summary>
    Private Sub Pic_GazoChange(pGazoFile As String)

        Dim tGazoFile As String = "TutoG/" & pGazoFile


        If FileUmuChk(tGazoFile) = True Then

            Dim rRt As Single
            Dim sTmp As vXyz


            ' Starting from the base size on each call stops growth from piling up across pages.
            Height = fmsgIni.y + winSa.y
            Width = fmsgIni.x + winSa.x

            Dim pct As Image = Image.FromFile(tGazoFile)


            rRt = fMsgP.GazoBy

            sTmp.x = rRt
            sTmp.y = rRt

            Dim iniSiz As New vXyz
            iniSiz.x = 700
            iniSiz.y = 450

            ' The picture must fit in 700x450, or in f_20Battle's size where that is smaller.
            If iniSiz.x > f_20Battle.Width Then iniSiz.x = f_20Battle.Width
            If iniSiz.y > f_20Battle.Height Then iniSiz.y = f_20Battle.Height


            ' Each axis gets its own limiting scale and the smaller one wins, which keeps the
            ' aspect ratio. A 1400x600 picture at GazoBy 1 gets 0.5 and 0.75, so it is drawn at
            ' 0.5 as 700x300.
            If pct.Width * rRt > iniSiz.x Then sTmp.x = iniSiz.x / pct.Width
            If pct.Height * rRt > iniSiz.y Then sTmp.y = iniSiz.y / pct.Height

            rRt = Get_AorB(sTmp.x, sTmp.y, "small")


            iPic.Width = pct.Width * rRt
            iPic.Height = pct.Height * rRt
            ' The new image is set before the old one is disposed, so the box never holds a
            ' disposed image. Disposing also frees the file that Image.FromFile keeps open.
            Dim oldPct As Image = iPic.BackgroundImage
            iPic.BackgroundImage = pct
            If oldPct IsNot Nothing Then oldPct.Dispose()


            If iPic.Height > 0 Then
                Me.Height = fmsgIni.y + iPic.Height + winSa.y
            End If


            If iPic.Width > Me.ClientSize.Width Then
                Width = iPic.Width + winSa.x + 6
            End If


            iPic.Left = (Me.ClientSize.Width - iPic.Width) * 0.5

            iPic.BorderStyle = BorderStyle.Fixed3D

        Else
            Height = fmsgIni.y + winSa.y
            Width = fmsgIni.x + winSa.x

            Dim oldPct As Image = iPic.BackgroundImage
            iPic.BackgroundImage = Nothing
            If oldPct IsNot Nothing Then oldPct.Dispose()
            iPic.BorderStyle = BorderStyle.None

        End If

    End Sub

    ''' <summary>
    ''' With a file name, shows that face from the Face folder and no name. If that file is missing,
    ''' it hides the face and name, centres the text and drops the OK buttons to lmsg's bottom edge.
    ''' Without a file name, both the name and the face come from AMst(pAi).
    ''' </summary>
    Private Sub Name_FaceChange(pAi As Long, Optional pGazoFile As String = "") '顔、名前、メッセージ欄変更

        ' The old face is disposed on every call, including each page of a list.
        Dim oldFace As Image = iOpe.BackgroundImage
        iOpe.BackgroundImage = Nothing
        If oldFace IsNot Nothing Then oldFace.Dispose()

        Dim nGazoFile As String = ""

        lName.Text = ""
        lName.Visible = True
        iOpe.Visible = True

        ' Restores the button height, since a missing face moves the buttons.
        buOk.Top = buOkLT.y
        buOk100.Top = buOkLT.y

        lmsg.TextAlign = System.Drawing.ContentAlignment.TopLeft

        If pGazoFile <> "" Then
            Dim tGazoFile As String
            tGazoFile = "Face/" & pGazoFile
            If FileUmuChk(tGazoFile) = True Then
                nGazoFile = pGazoFile
            Else
                iOpe.Visible = False
                lName.Visible = False

                lmsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                buOk.Top = lmsg.Top + lmsg.Height - buOk.Height
                buOk100.Top = lmsg.Top + lmsg.Height - buOk.Height
                Exit Sub
            End If
        Else
            lName.Text = retName_AUID(AMst(pAi).A_UniID, 0, "")
            nGazoFile = AMst(pAi).C_FaceFile
        End If

        iOpe.BackgroundImage = Image.FromFile("Face/" & nGazoFile)


    End Sub

    Private Sub buCancel_Click(sender As Object, e As EventArgs) Handles buCancel.Click

        Call buCancel_Cli()

    End Sub

    Sub buCancel_Cli()

        fMsgP.rOkFlg = 2
        '撤回ボタン

        se_pi()

        Me.Dispose()

    End Sub

    Private Sub buOk_Click(sender As Object, e As EventArgs) Handles buOk.Click
        Call buOk_Cli()
    End Sub

    ''' <summary>
    ''' For lists, OK pages forward while UBound is above lMsgN; with three entries, two clicks
    ''' advance and the third goes on. pJuuyouID 1 then keeps the dialog open; otherwise it closes
    ''' with rOkFlg set to 1.
    ''' </summary>
    Sub buOk_Cli(Optional pJuuyouID As Integer = 0)

        Dim msNum As Integer

        Select Case fMsgP.DispID
            Case 200, 300
                If fMsgP.DispID = 200 Then msNum = UBound(MsgL)
                If fMsgP.DispID = 300 Then msNum = UBound(MsgTuL)

                If msNum > lMsgN Then
                    sKa(lMsgN, 1)
                    Call Disp_lEx()

                    se_pi()

                    Exit Sub
                End If
            Case Else

        End Select

        If pJuuyouID = 1 Then
        Else
            fMsgP.rOkFlg = 1 '決定ボタン

            Me.Dispose()
        End If
    End Sub

    Private Sub buOk100_Click(sender As Object, e As EventArgs) Handles buOk100.Click
        Call buOk100_Cli()
    End Sub

    ''' <summary>
    ''' Applies the action for the current DispID, then closes through buOk_Cli with rOkFlg set to
    ''' 1.
    ''' </summary>
    Sub buOk100_Cli()

        Dim mClick As Boolean

        mClick = (mPage = MaxPage)

        Select Case fMsgP.DispID
            Case 100
                '増強ボタンだったら艦船を増強
                If mClick = True Then
                    Call HoyuuUP()
                End If


            Case 101
                If mClick = True Then
                    Call TroopIn()
                End If

            Case 102
                If mClick = True Then
                    Call UPInMep()
                End If


            Case 120
                JMst(msg_JID).A_Name = Trim(txtName.Text)
            Case 121
                JDat(msg_JID).A_Name = Trim(txtName.Text)


        End Select

        Call buOk_Cli()

    End Sub

    ''' <summary>
    ''' Hands the chosen amount back in rNum and subtracts it from GC.A_MEP.
    ''' </summary>
    Sub UPInMep()
        fMsgP.rNum = tDbl

        sKa(GC.A_MEP, -tDbl)
        se_Qui("401", 1)

    End Sub


    Sub HoyuuUP()

        Dim SMs(,) As ShipMst1
        Dim PSd As Integer
        Dim sSi As Integer

        ' SMs refers to the same array as SMst1, since arrays are reference types, so these writes
        ' update SMst1.
        SMs = SMst1
        PSd = GC.PSide
        sSi = msg_SelS '建造候補艦船のID

        SMs(PSd, sSi).C_Hoyuu(0) = SMs(PSd, sSi).C_Hoyuu(0) + tDbl
        SMs(PSd, sSi).C_Hoyuu(1) = SMs(PSd, sSi).C_Hoyuu(1) + tDbl

        ' The cost is converted to budget units of 10,000, as in Disp_lEx0.
        GC.A_Yosan = GC.A_Yosan - tDbl * SMs(PSd, sSi).C_Cost(0) * 0.0001

        se_Qui("501", 1)


    End Sub


    ''' <summary>
    ''' The result grows with the share of the maximum that is selected and with how far pApp falls
    ''' below 100; tDbl 500 of 1,000 with pApp 80 gives 7 + 2.5 + 4 = 13.5.
    ''' </summary>
    Function RetMinusApp(pApp As Single) As Single
        Dim pt1 As Single
        Dim pt2 As Single

        pt1 = 7 + 5 * (tDbl / tMax(0))
        pt2 = 0.2

        RetMinusApp = pt1 + (100 - pApp) * pt2
    End Function

    Sub TroopIn()

        GC.A_Heiin(0) = GC.A_Heiin(0) + tDbl

        GC.A_Yosan = GC.A_Yosan - tDbl * 500000 * 0.0001

        se_Qui("502", 1)

    End Sub


    ''' <summary>
    ''' Left click confirms and right click cancels, but only for OK-only dialogs (DispBu 0) or
    ''' message lists (200).
    ''' </summary>
    Private Sub lMsg_MouseUp(sender As Object, e As MouseEventArgs)
        Dim mOK As Boolean = False
        Select Case fMsgP.DispBu
            Case 0
                mOK = True
            Case Else

        End Select


        Select Case fMsgP.DispID
            Case 200
                mOK = True
            Case Else

        End Select

        If mOK = True And e.Button = MouseButtons.Left Then
            Call buOk_Cli()
        ElseIf mOK = True And e.Button = MouseButtons.Right Then
            Call buCancel_Cli()
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the maximum; bu10 below jumps to the minimum.
    ''' </summary>
    Private Sub bu11_Click(sender As Object, e As EventArgs)
        tDbl = tMax(0)
        Call Disp_lEx()
    End Sub

    Private Sub bu10_Click(sender As Object, e As EventArgs)
        tDbl = tMax(1)
        Call Disp_lEx()
    End Sub

    Private Sub bu01_Click(sender As Object, e As EventArgs)
        ' Moves up to the next multiple of the step, then clamps to the maximum. With a step of
        ' 1,000, both 6,000 and 6,500 go to 7,000, and 12,000 under a maximum of 12,345 stops at
        ' 12,345.
        If tDbl < tMax(0) Then tDbl = (tDbl \ tMax(1) + 1) * tMax(1)
        If tDbl >= tMax(0) Then tDbl = tMax(0)
        Call Disp_lEx()
    End Sub

    Private Sub bu00_Click(sender As Object, e As EventArgs)
        Dim xAdd As Integer = 0
        ' xAdd makes a value between multiples drop only to the lower multiple: 6,500 drops to
        ' 6,000, but 6,000 drops to 5,000. Nothing goes below one step.
        If tDbl Mod tMax(1) > 0 Then xAdd = 1
        If tDbl > tMax(1) Then tDbl = (tDbl \ tMax(1) + xAdd - 1) * tMax(1)
        If tDbl <= tMax(1) Then tDbl = tMax(1)
        Call Disp_lEx()
    End Sub

    ''' <summary>
    ''' Right click cancels while Cancel is shown; any other click confirms with JuuyouID, so an
    ''' important message survives stray clicks while list pages still advance.
    ''' </summary>
    Private Sub fMsg_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp, lName.MouseUp, iOpe.MouseUp, lmsg.MouseUp, iPic.MouseUp
        If buCancel.Visible = True And e.Button = MouseButtons.Right Then
            buCancel_Cli()
        Else
            buOk_Cli(fMsgP.JuuyouID)
        End If
    End Sub


End Class
