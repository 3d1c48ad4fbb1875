' Runs the title screen: a scrolling story intro, then an animated logo over a rotating 3D map of
' the planets, then the start, continue, edit and exit buttons. The form-wide f0_TFlg drives the
' sequence: 0 while the story scrolls, 1 once it is done or cut short by a click, 2 while the
' title is up, and 3 once the user closes the window. StartSettei must run before the form is
' shown, because StoryScroll reads the labels that StoryRead builds. Mouse drags set a spin speed,
' Timer1 decays it and redraws through DispPlanet, and Timer2 samples the cursor so a release can
' tell a flick from a still hold. The start and continue buttons run the login bonus and hand
' control to the next screens.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IO

Public Class f_00Title

    'Const
    Const fStory = "Story.dat"

    'Valu
    Dim TRObj() As ObjVec
    ''' <summary>
    ''' Centres (Ce) and goal x values (LT) of the five logo pieces: 0 and 3 are the side pieces, 1
    ''' and 2 the centre pair, and 4 the line. RogoSetEfe moves Ce toward LT, and DispPlanet draws
    ''' the pieces at Ce.
    ''' </summary>
    Dim RoObj() As PosEn 'ロゴ表示

    Dim lStory() As Label
    ''' <summary>
    ''' Spin speed in degrees per frame. Timer1 decays it into tmpV, a drag sets it, and 0.1 on y
    ''' gives the slow idle spin.
    ''' </summary>
    Dim sfugou As vXyz
    Dim DispCe As RelativeVector
    Dim KeyCd As Keys
    ''' <summary>
    ''' drP(0) is the drag anchor, whose Flg is 1 while the mouse button is held; drP(1) is the
    ''' latest drag position.
    ''' </summary>
    Dim drP() As cDrug = New cDrug(1) {}
    Dim calDr As vXyz
    ''' <summary>
    ''' Largest drag step seen during the current drag, index 0 for positive or zero steps and index
    ''' 1 for negative, kept per axis. MouseDown clears it.
    ''' </summary>
    Dim sfugou_tmp() As vXyz = New vXyz(1) {}
    ''' <summary>
    ''' Two cursor samples from Timer2, newest in index 0. Their distance at release decides whether
    ''' the spin keeps its speed.
    ''' </summary>
    Dim syuutanPos() As vXyz = New vXyz(1) {}
    ''' <summary>
    ''' Rotation angles that DispPlanet applies on each draw; x turns about axis 1 and y about axis
    ''' 0.
    ''' </summary>
    Dim tmpV As vXyz
    Dim pr_3Dflg As Boolean = False
    ''' <summary>
    ''' The logo images load when the form is built, from paths relative to the working directory,
    ''' so a missing file fails construction.
    ''' </summary>
    Dim img0 As Image = Image.FromFile("Gazo/logo00.gif")
    Dim img1 As Image = Image.FromFile("Gazo/logo01.gif")
    Dim img2 As Image = Image.FromFile("Gazo/logo02.gif")
    Dim img3 As Image = Image.FromFile("Gazo/logo03.gif")
    Dim img4 As Image = Image.FromFile("Gazo/logoLine.gif")
    Const minSokudo As Double = 0.1
    Dim mcCnt As Integer = 5
    ' The route-line pen of the last DispPlanet, disposed when the next draw makes its own.
    Dim prPen As Pen

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Only a user close sets the closing state. StoryScroll sees 3 and stops its loop without
    ''' resetting the state to 1.
    ''' </summary>
    Private Sub f_0Title_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            '閉じようとしている
            f0_TFlg = 3
            AllExit() 'すべて終了
        End If
    End Sub
    Private Sub bu0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu0.Click
        Dim rMsg As String

        rMsg = ""
        ' bu1 is visible only when continuing is possible, so the confirmation appears only when
        ' starting over would overwrite data; fMsgP.rOkFlg of 2 cancels.
        If bu1.Visible = True Then

            stKa(rMsg, "「" & "はじめから" & "」を選ぶと一部のデータが初期化されます。" & NL(1))
            stKa(rMsg, NL(2))
            stKa(rMsg, "それでもよろしいですか？")

            Show_fMsg(rMsg, 1, 1, -1, -1, "001", 0, "", 1, "")

            If fMsgP.rOkFlg = 2 Then Return

            GC.LotTike = 0

        End If
        ' While the licence-key form is open, every start button only brings that form forward and
        ' buzzes.
        If f_Pass.Visible = True Then
            f_Pass.BringToFront()
            se_Buu()
        Else
            If ChkMuryouYuuryou_AdN() = True Then
                Exit Sub
            End If
            TLstFlg1 = 0        '初期化 0:SettuKe 1:destSelect
            SelSide = 0
            TestTlflg2 = 0

            MuStop()
            f_0SubSyokika()

            ' This form is disposed before the next screens open; f_0Show and then f_10Show
            ' follow, with the login bonus run between them.
            Me.Dispose()
            '------------------------
            f_0Show()

            pub_SelAUID(SelSide) = GC.PCUID
            LogBoStart()
            MuStop() 'Su 04.11.8
            '------------------------
            f_10Show() 'Su 04.6.12
        End If

    End Sub

    '要職全員解雇
    Public Sub YousyokusyaZenKaijo()
        ' Clears AdUID on every b entry of IPMst(0) and IPMst(1), the two sides.
        Dim zide As Integer

        zide = 0
        Do
            With IPMst(zide)
                For i = LBound(.b) To UBound(.b)
                    .b(i).AdUID = ""
                Next
            End With
            zide += 1
        Loop While zide <= 1
    End Sub
    '------------------------------------------------------------------------------------------------------------------

    Private Sub GTIMESyokika()
        ' Keeps the year of BMst(0).A_Date and takes month, day and time from the clock, so the
        ' game date starts in the scenario's year.
        GC.GTIME = CDate(Year(BMst(0).A_Date) & "/" & Format(Now, "MM/d HH:mm:ss"))
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub f_0SubSyokika()
        YousyokusyaZenKaijo()
        GTIMESyokika()
        Call GameDataAutoReset()
    End Sub

    '--------------------------------------------------------------------------------
    Private Function ChkMuryouYuuryou_AdN() As Boolean

        Dim rButn As String
        Dim rRtn As Boolean = False

        ' Counts the admirals past NAMstStartN. With NAMstStartN 2 and 11 entries, 9 > 8 shows the
        ' notice and returns True, which blocks both start buttons. Only zPMode 0 is limited.
        If zPMode = 0 And AMst.Length - NAMstStartN > 8 Then
            rButn = ""
            stKa(rButn, "登録されている提督の数が制限人数を超えています。" & NL(1))
            stKa(rButn, "プレイを続けるにはライセンスキーの入力が必要です。" & NL(1))
            Show_fMsg(rButn, 0, 0, -1, -1, "002", 0, "", 1, "")
            rRtn = True
        End If
        Return rRtn
    End Function
    Private Sub bu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu1.Click

        If f_Pass.Visible = True Then
            f_Pass.BringToFront()
            se_Buu()
        Else
            If ChkMuryouYuuryou_AdN() = True Then
                Exit Sub
            End If

            TLstFlg1 = 0        '初期化 0:SettuKe 1:destSelect
            SelSide = 0

            pub_SelAUID(SelSide) = GC.PCUID
            TestTlflg2 = 0 'Map_Sy-su

            LogBoStart()

            ' Unlike bu0, no data is reset here; only the game time is checked and set before
            ' moving on.
            tuduki_ChkAndSet_GTime() 'Su 05.9.3

            MuStop() 'Su 04.11.8
            se_Pirarin()

            Me.Dispose()
            '------------------------
            f_10Show() 'Su05
        End If
    End Sub

    ''' <summary>
    ''' Mirrors a percentage for side 1: an appR of 30 reads as 70 for side 1 and stays 30 for side
    ''' 0.
    ''' </summary>
    Public Function GetApp(ByVal pAppR As Single, _
                            ByVal pSide As Integer _
                        ) As Single
        Dim rApR As Single

        rApR = pAppR
        If pSide = 1 Then
            rApR = 100 - pAppR
        End If
        Return rApR
    End Function
    'ログイン後の起動動作
    'ログインボーナス お金
    Public Sub LogBoStart()
        Dim rMsg As String
        Dim rDate2 As Date
        Dim rDate As Date
        Dim rNen As Long
        Dim rAppR As Single
        Dim rIsMoney As Long
        Dim rBouRnd As Boolean
        Dim rBYNgetNo As Integer
        Dim rYousyok As String

        rDate = Now
        ' Compares against midnight of the last login day, so calendar days count, not full
        ' 24-hour spans. Last login yesterday at 23:00 and now 01:00 gives 25 hours, which is 1
        ' day; a second login on the same day gives 0 and skips every bonus.
        rDate2 = CDate(Format(GC.LBInTime, "yyyy/MM/d 00:00:00"))

        rNen = (rDate - rDate2).Days
        If rNen = 0 Then Exit Sub

        rMsg = ""

        ' The bonus rate falls with the gap: 1 day gives 100%, 4 days give 25%.
        rAppR = 1 / rNen

        '-----------------
        '資産に経済力掛け
        stKa(rMsg, "ログインボーナス！")
        If GC.A_BattleCnt > 0 Then
            stKa(rMsg, "　（直近のログイン " & rNen & "日前 → " & Format(rAppR, "##0.#%"))
        End If
        stKa(rMsg, NL(2))

        rIsMoney = 0
        ' Sums the economy of every planet the player's side holds, with appR seen from that side
        ' through GetApp, then scales the sum down by a million before it is paid into GC.A_Yosan
        ' at the bonus rate.
        For i = 0 To UBound(PlaMst)
            With PlaMst(i)
                If .D_Side = GC.PSide Then
                    sKa(rIsMoney, GetApp(.appR, .D_Side) * .Eco1)
                End If
            End With
        Next

        sJo(rIsMoney, 1000000)
        stKa(rMsg, "陣営総経済力 " & GetYosan(rIsMoney, "万", rMoneyTani(GC.PSide, "", 0), True) & " × " & Format(rAppR, "##0.#%") & NL(1))
        stKa(rMsg, "　→" & GetYosan(rIsMoney * rAppR, "万", rMoneyTani(GC.PSide, "", 0), True))
        stKa(rMsg, "が国庫に入りました。")

        sKa(GC.A_Yosan, rIsMoney * rAppR)

        ' Multiplying the rate by 1.1 lifts the chance above the shown rate.
        rBouRnd = rAppR * 1.1 > rRnd(1, 0)  'ラッキー感

        stKa(rMsg, NL(2) & "イコンボーナス入手確率" & Format(rAppR, "##0.#%") & "")
        Show_fMsg(rMsg, 0, 0, -1, -1, "001", 0, "", 1, "") 'sui1
        If rBouRnd = True Then
            If rAppR < 1 Then
                rMsg = "イコンボーナスを獲得しました。"
                Show_fMsg(rMsg, 0, 0, -1, -1, "405", 0, "", 1, "") 'sui1
            End If

            f_49EnFlg = 0

            rBYNgetNo = CInt(rRnd(0, 1))
            rYousyok = "00"

            ' Builds the side code for the icon award: "10" for side 0, "01" for side 1, and "00"
            ' otherwise.
            If GC.PSide = 0 Then rYousyok = "10"
            If GC.PSide = 1 Then rYousyok = "01"

            Call Set49_GetnoAtai(rBYNgetNo, rBYNgetNo, 1, "000", "11" & rYousyok & "1", "")
            If rAppR = 1 Then se_Pirarin()
            Call f_49Show()
        Else
            rMsg = "イコンボーナスは入手できませんでした。"
            Show_fMsg(rMsg, 0, 0, -1, -1, "002", 0, "", 1, "") 'sui1
        End If

        'ログインボーナス
        If GC.LBCnt = 0 Then
            rMsg = "3Daysボーナス！！"
            Show_fMsg(rMsg, 0, 0, -1, -1, "403", 0, "", 1, "") 'sui1
            f_49EnFlg = 0
            rBYNgetNo = CInt(rRnd(3, 2))
            Set49_GetnoAtai(rBYNgetNo, rBYNgetNo, 1, "111", "11111", "")
            Call f_49Show()
        Else
            rMsg = "3Daysボーナスまで あと" & 3 - GC.LBCnt & "日"
            Show_fMsg(rMsg, 0, 0, -1, -1, "001", 0, "", 1, "") 'sui1
        End If


        ' The login time and count are updated only after the awards, and only when at least one
        ' calendar day has passed, because a 0-day gap returns early.
        GC.LBInTime = rDate
        sPlMod(GC.LBCnt, 1, 3)

        '................................
        'ＲＳスロット
        'Loto

        sKa(GC.LotoGaku, 0 - (10 + rRndCI(10, 0)))
        ' The lottery amount drops by 10 plus rRndCI(10, 0) on each login day, then passes through
        ' rMinMax with bounds 50 and 300.
        rMinMax(GC.LotoGaku, 50, 300)
        GC.LotTike = 0
    End Sub


    '------------------------------------------------------------------------------
    Public Sub StartSettei()
        '背景
        BGaDraw_Bef(Me, "bg10")
        iBack.Size = Me.ClientSize

        SetZero()
        StoryRead()
        ' Must follow StoryRead and the background setup, because the 3D centre is taken from
        ' iBack's size.
        SetZero_3DMapDispJikken()
    End Sub
    Public Sub PlanetDataInit()
        Dim pX1G As vXyz
        Dim pX2G As vXyz
        ' Places planets around the centre of the map image and multiplies their offsets by 3. On
        ' an 800-pixel-wide map, a planet at x 500 lands at (500 - 400) * 3 = 300. The z value is
        ' zPos * 3, and vPos restarts from this untilted vRelat.
        pX1G.x = f_10First.iBMap.Width * 0.5
        pX1G.y = f_10First.iBMap.Height * 0.5

        Dim pGai As Single = 1.25
        pGai = 3

        For i = 0 To UBound(oSeikei)
            Init_RVec(oSeikei(i).Vec)
            pX2G.x = (PlaMst(i).Pos.x - pX1G.x) * pGai
            pX2G.y = (PlaMst(i).Pos.y - pX1G.y) * pGai
            pX2G.z = PlaMst(i).zPos * pGai
            Init_vXyz_bef(oSeikei(i).Vec.vRelat, pX2G)
            oSeikei(i).Vec.vPos = oSeikei(i).Vec.vRelat

        Next i
    End Sub
    Public Sub SetZero_3DMapDispJikken()
        Init_RVec(oGinga.Vec)

        ' oSeikei is sized to match PlaMst, because the drawing loops index both with the same i.
        ReDim oSeikei(UBound(PlaMst))

        PlanetDataInit()

        Init_RVec(oCamera.Vec)
        oCamera.Vec.vEyes.z = 1
        oCamera.obsFlg = True 'Su
        oCamera.obsBase = oGinga.Vec.vBase

        Init_RVec(DispCe)

        ' The view centre sits at half the width and two thirds of the height of iBack, so the map
        ' shows below the logo.
        DispCe.vRelat.x = iBack.Width * 0.5
        DispCe.vRelat.y = iBack.Height * 0.66666
        DispCe.vRelat.z = 1


        '=======角度変換
        Dim vX3G As vXyz

        ' Gives the initial 65-degree tilt about axis 1. tmpV keeps these values afterwards, so
        ' the next draw that runs before a timer tick applies them again.
        tmpV.x = 65
        tmpV.y = 0

        For i = 0 To UBound(PlaMst)
            vX3G = SpinTrans3D(oSeikei(i).Vec.vPos, tmpV.y, 0)
            vX3G = SpinTrans3D(vX3G, tmpV.x, 1)
            oSeikei(i).Vec.vPos = vX3G
        Next i

        '----------------

        sfugou.x = 0
        sfugou.y = 0.1


    End Sub
    ''' <summary>
    ''' Reset buttons are shown only in modes above 2.
    ''' </summary>
    Private Sub SetZero()

        '------------------------
        If zPMode > 2 Then
            buReset.Visible = True
            buReset2.Visible = True
        End If
        '-------------------------

    End Sub

    '--------------------------------------------------------ス ト ー リ ー 処 理------------------------------------
    Private Sub StoryRead()
        ' Reads the story as Shift_JIS, one label per line, in file order.
        Dim SideFile As New StreamReader("fm/Story.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Dim list As New ArrayList

        Do While SideFile.Peek() > -1
            'ArrayList にテキストファイルの内容を 1行ずつ追加（１つのコラムだけの場合）
            list.Add(SideFile.ReadLine)
        Loop

        ReDim lStory(list.Count - 1)
        For i = 0 To lStory.Length - 1
            'then new label
            lStory(i) = New Label
            'set its name & text
            With lStory(i)
                .Name = "lStory" + i.ToString()
                .Text = list(i).ToString()

                ' lStoryD is only used to measure the text: each label copies its size before
                ' AutoSize takes over.
                lStoryD.Text = .Text
                .Size = lStoryD.Size

                .BackColor = Color.Transparent
                .TextAlign = ContentAlignment.MiddleCenter
                .AutoSize = True
                .Visible = False


                .Location = New Point((Me.Width * 0.5) - (.Width * 0.5), Me.Height + i * .Height * 2.5 - 95)
            End With
        Next i

        '背景セット
        '-------------------------
        iBack.Controls.AddRange(lStory)

    End Sub
    '---
    Private Sub iBack_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iBack.MouseDown
        If f_Pass.Visible = True Then f_Pass.BringToFront()

        ' Starts a drag and stops the inertia timer, so the map does not spin under the cursor
        ' while held.
        drP(0).Flg = 1                     '----ON
        Call SetClDr(drP(0), e)

        Timer1.Enabled = False

        For i As Integer = 0 To UBound(sfugou_tmp)
            sfugou_tmp(i).x = 0
            sfugou_tmp(i).y = 0
        Next

        Call SetClPos(syuutanPos(0), e)
        If pr_3Dflg = True Then
            DispPlanet(True)
        End If
    End Sub

    Private Sub iBack_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iBack.MouseMove
        Dim i As Integer

        With lMode
            ' The mode label appears only while the cursor is over it and Shift is the last key
            ' held.
            If rPosInObj(e.X, e.Y, lMode, 1) = True Then
                If KeyCd = Keys.ShiftKey Then
                    .Visible = True
                    .Text = GetMode(zPMode)
                End If
            Else
                .Visible = False
            End If
        End With

        i = 0

        If pr_3Dflg = True Then
            Call SetClDr(drP(1), e)

            ' Drag steps are taken only on reTiming(3) ticks and only while the button is down.
            ' The anchor moves to the current point, so each step is the movement since the last
            ' step.
            If reTiming(3) And drP(0).Flg = 1 Then
                calDr = fKaPos(drP(0).Pos, drP(1).Pos, -1)
                drP(0).Pos = drP(1).Pos

                'ベクトル加算
                sKa(oCamera.Vec.vRelat.x, calDr.x * -0.5)
                sKa(oCamera.Vec.vRelat.y, calDr.y * 0.5)

                ' Camera angles accumulate the drag and wrap at 360. The planets themselves turn
                ' by the tmpV increments set next.
                sreMod(oCamera.Vec.vRelat.x, 360)
                sreMod(oCamera.Vec.vRelat.y, 360)

                ' A horizontal drag turns about axis 0 and a vertical drag turns about axis 1,
                ' each at half the pixel distance.
                tmpV.x = calDr.y * 0.5
                tmpV.y = calDr.x * -0.5

                i = 0
                If tmpV.x < 0 Then i = 1
                ' The spin keeps the largest step seen in the current direction, so a fast flick
                ' followed by slowing down still releases at the flick's speed.
                If Math.Abs(sfugou_tmp(i).x) < Math.Abs(tmpV.x) Then
                    sfugou_tmp(i).x = tmpV.x
                End If
                sfugou.x = sfugou_tmp(i).x

                i = 0
                If tmpV.y < 0 Then i = 1
                If Math.Abs(sfugou_tmp(i).y) < Math.Abs(tmpV.y) Then
                    sfugou_tmp(i).y = tmpV.y
                End If
                sfugou.y = sfugou_tmp(i).y

                DispPlanet(True)
            End If
            l3DTestDisp()
        End If
    End Sub

    Private Sub iBack_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles iBack.MouseUp
        Dim rLen As Long

        ' A click during the story sets 1, which makes StoryScroll leave its loop. Later states
        ' are left alone.
        If f0_TFlg < 2 Then f0_TFlg = 1 '一時停止
        drP(0).Flg = 0

        ' A right-click release restores the view to its initial tilt and spin.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            sub3DReset()
        End If

        '--
        If f0_TFlg = 2 Then
            Timer1.Enabled = True
            rLen = 0
            ' If the cursor moved less than 10 between the last two Timer2 samples, the release
            ' was a still hold, so the spin drops to fFugou of itself times minSokudo instead of
            ' the dragged speed.
            xy1_2toKyoriNomi(syuutanPos(0), syuutanPos(1), rLen)
            If rLen < 10 Then
                sfugou.x = fFugou(sfugou.x) * minSokudo '小さい場合の誤差変化
                sfugou.y = fFugou(sfugou.y) * minSokudo '小さい場合の誤差変化
            End If
        End If

    End Sub

    '3D表示
    Sub DispPlanet(Optional ByVal pLineFlg As Boolean = True)
        Dim pX1G As vXyz
        Dim pX2G As vXyz
        Dim pX3G As vXyz
        Dim vX3G As vXyz
        Dim i As Integer

        With Me
            ' Draws only while the title is up (state 2). During the story or the logo replay
            ' nothing is drawn.
            If f0_TFlg <> 2 Then Exit Sub
            l3DTest.Visible = True
            bu3DReset.Visible = True

            Dim rBufBmap = New Bitmap(iBack.Width, iBack.Height) '画像の作成 
            g = Graphics.FromImage(rBufBmap) 'オリジナル表

            If drP(0).Flg = 1 Or True Then
                Dim pGai As Single = 1

                pX1G.x = DispCe.vRelat.x
                pX1G.y = DispCe.vRelat.y

                '=======角度変換
                For i = 0 To UBound(PlaMst)
                    vX3G = SpinTrans3D(oSeikei(i).Vec.vPos, tmpV.y, 0)
                    vX3G = SpinTrans3D(vX3G, tmpV.x, 1)
                    oSeikei(i).Vec.vPos = vX3G
                Next i


                'z座標でソート
                Dim MaxJyun(UBound(PlaMst)) As sArray

                For i = 0 To UBound(MaxJyun)
                    MaxJyun(i).Value = oSeikei(i).Vec.vPos.z
                    MaxJyun(i).n = i
                Next i
                RndQuickSort(MaxJyun, LBound(MaxJyun), UBound(MaxJyun), True)

                Dim j As Integer

                ' The pen from the previous draw is disposed before a new one replaces it, so each
                ' pen lives exactly one frame.
                If prPen IsNot Nothing Then prPen.Dispose()
                prPen = New Pen(Color.DimGray, 1)
                p = prPen

                If pLineFlg Then

                    ' Route lines are drawn before any planet image, so every planet covers the
                    ' lines that meet it. Each route from PlaMst(i).KouroID runs between screen
                    ' positions shifted by the view centre.
                    For j1 = 0 To UBound(MaxJyun)

                        i = MaxJyun(j1).n

                        With PlaMst(i)
                            pX2G.x = oSeikei(i).Vec.vPos.x
                            pX2G.y = oSeikei(i).Vec.vPos.y
                            sKaPos(pX2G, pX1G, 1)

                            For j = 0 To UBound(.KouroID)
                                pX3G.x = oSeikei(.KouroID(j)).Vec.vPos.x
                                pX3G.y = oSeikei(.KouroID(j)).Vec.vPos.y
                                sKaPos(pX3G, pX1G, 1)
                                Com_Line(g, p, pX2G, pX3G)
                            Next j
                        End With
                    Next j1
                End If

                For j1 = 0 To UBound(MaxJyun)

                    i = MaxJyun(j1).n

                    With oSeikei(i)
                        ' Planet images are scaled by depth through GettZby.
                        pGai = GettZby(.Vec.vPos.z)

                        pX2G.x = .Vec.vPos.x
                        pX2G.y = .Vec.vPos.y
                        sKaPos(pX2G, pX1G, 1)

                        Common_GifDisp_Pos(g, GPla(i), pX2G, 0, pGai, dPos, False, 1, 1, 1, 1)
                    End With
                    '------
                Next j1

            End If
            ' While not dragging, the finished logo and the buttons are shown. During a drag all
            ' controls are hidden so the map can be seen unobstructed.
            If drP(0).Flg = 0 Then
                GDraw_Custam_Pos(g, RoObj(4).Ce, img4, 0.9, False)
                GDraw_Custam_Pos(g, RoObj(0).Ce, img0, 1, False)
                GDraw_Custam_Pos(g, RoObj(1).Ce, img1, 1, False)
                GDraw_Custam_Pos(g, RoObj(2).Ce, img2, 1, False)
                GDraw_Custam_Pos(g, RoObj(3).Ce, img3, 1, False)

                '---
                bu0.Visible = True
                'Xy イ コ ン 処 理-------------------
                bu1.Visible = False
                If GC.PCUID <> "" Then
                    bu1.Visible = True
                End If
                bu2.Visible = False
                If GC.PCUID <> "" Then
                    bu2.Visible = True
                End If
                bu4.Visible = True
                lWeb.Visible = True
                lLicenseKey.Visible = True

                '製品版サンプルロゴ
                If zPMode = 1 Then iSampleLogo.Visible = True

                l3DTest.Visible = False
                bu3DReset.Visible = False
                '--------------------------

            ElseIf drP(0).Flg = 1 Then
                bu0.Visible = False
                bu1.Visible = False
                'Xy イ コ ン 処 理-------------------
                bu2.Visible = False
                bu4.Visible = False
                lWeb.Visible = False
                lLicenseKey.Visible = False
                iSampleLogo.Visible = False
                l3DTest.Visible = False
                bu3DReset.Visible = False
                '------------------------------------
            End If
            '------------------------
            g.Dispose()
            ' The new frame replaces iBack's image before the old one is disposed, so the control
            ' never holds a disposed image.
            Dim oldImg As Image = iBack.Image
            iBack.Image = rBufBmap
            If oldImg IsNot Nothing Then oldImg.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Scale is ((1000 + z) / 1000)^2 * 0.4: z 0 gives 0.4, z 500 gives 0.9, and z -1000 gives 0.
    ''' Because the value is squared, z -2000 gives 0.4 again.
    ''' </summary>
    Public Function GettZby(ByVal pZ As Long) As Single
        Dim rDiv As Long
        Dim rZP As Long
        Dim rHi As Single

        rDiv = 1000
        rZP = rDiv + pZ
        rHi = rZP / rDiv

        GettZby = rHi ^ 2 * 0.4

    End Function


    '表示 ########################################################################################################################
    Sub l3DTestDisp()
        Dim msg As String
        Dim i As Integer

        msg = ""

        ' Debug readout of the camera angles and each planet's rotated position, rounded to whole
        ' numbers.
        stKa(msg, " x : " & fRound(oCamera.Vec.vRelat.x, 0) & " y : " & fRound(oCamera.Vec.vRelat.y, 0) & " z : " & fRound(oCamera.Vec.vRelat.z, 0) & NL(1))
        stKa(msg, NL(1))

        For i = 0 To UBound(oSeikei)
            With PlaMst(i)
                stKa(msg, CStr(.A_ID) & " " & .A_Name)

            End With

            With oSeikei(i)
                stKa(msg, " x : " & fRound(.Vec.vPos.x, 0) & " y : " & fRound(.Vec.vPos.y, 0) & " z : " & fRound(.Vec.vPos.z, 0) & NL(1))
            End With

        Next i

        l3DTest.Text = msg
    End Sub

    Private Sub f_00Title_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' One wheel notch (delta 120) moves the camera z by 0.036, and rMinMax uses bounds 0 and
        ' 1.
        sKa(oCamera.Vec.vRelat.z, e.Delta * 0.0001 * 3)
        rMinMax(oCamera.Vec.vRelat.z, 0, 1)
        Call l3DTestDisp()

    End Sub
    Private Sub f_00Title_KeyDown(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyCd holds only the most recent key. Any key-up clears it, even if another key is still
        ' held.
        KeyCd = e.KeyCode
    End Sub

    Private Sub f_00Title_KeyUp(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        KeyCd = Keys.None

    End Sub


    Private Sub f_0Title_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'スタート
        'フォームが表示されたときに実行される.

        If zPMode = 0 And GC.StageFlg > 4 Then
            GC.StageFlg = 4
        End If

        TitleBeforeSet() '音楽動作付き
        If f0_TFlg = 0 Then
            StoryScroll()
            If f0_TFlg = 1 Then
                TitleSet()
                Exit Sub
            End If
        End If
        ' When state 2 is already set on showing, the story is skipped and the title appears
        ' directly.
        If f0_TFlg = 2 Then
            TitleSet()
            Exit Sub
        End If

    End Sub
    Public Sub TitleBeforeSet()
        Call mu_Qui("02", 1) 'Su 04.9.9

        SetWCenter(bu0, Me)
        SetWCenter(bu1, Me)
        SetWCenter(bu2, Me)
        SetWCenter(bu4, Me)

        Dim rCnt As Integer = 3
        Dim rGap As Integer
        Dim rH As Integer
        Dim rC As Integer

        ' Stacks bu0, bu1 and bu2 1.5 button heights apart, centred in the space between iR2's
        ' bottom and the form's bottom. With that bottom at 300, a form 600 high and buttons 30
        ' high, bu0.Top = 450 - 67.5, which VB rounds to 382 (banker's rounding). bu4 sits 3
        ' heights below bu2.
        rGap = iR2.Top + iR2.Height
        rH = Me.Height
        rC = (rH - rGap) * 0.5
        bu0.Top = rGap + rC - (bu0.Height * 1.5 * (rCnt * 0.5))
        bu1.Top = bu0.Top + bu0.Height * 1.5
        If SyokikaFlg = 0 Then
            bu1.Visible = False
        End If
        bu2.Top = bu1.Top + bu1.Height * 1.5
        bu4.Top = bu2.Top + bu2.Height * 3

        bu0.ForeColor = Color.White
        bu1.ForeColor = Color.White
        bu2.ForeColor = Color.White
        bu4.ForeColor = Color.White

        buReset.ForeColor = Color.White
    End Sub

    Private Sub StoryScroll()
        Dim i As Integer
        Dim j As Integer

        Me.DoubleBuffered = True

        Dim rCnt As Integer = 0
        Do
            ' Each pass moves every line up 1 pixel, so the exact equality checks below are each
            ' hit once per line. A line fades in through darker greys to white over 75 pixels
            ' after it appears, then fades out from 175 down to 100, where it hides.
            rCnt += 1
            For i = 0 To UBound(lStory)
                With lStory(i)

                    If .Top > 0 - .Height Then
                        .Top -= 1
                    End If
                    If .Top = Size.Height - 100 Then
                        .Visible = True
                        .ForeColor = Color.FromArgb(&H404040)
                    End If
                    If .Top = Size.Height - 125 Then
                        .ForeColor = Color.FromArgb(&H808080)
                    End If
                    If .Top = Size.Height - 150 Then
                        .ForeColor = Color.FromArgb(&HE0E0E0)
                    End If
                    If .Top = Size.Height - 175 Then
                        .ForeColor = Color.White
                    End If

                    If .Top = 175 Then
                        .ForeColor = Color.FromArgb(&HE0E0E0)
                    End If
                    If .Top = 150 Then
                        .ForeColor = Color.FromArgb(&H808080)
                    End If
                    If .Top = 125 Then
                        .ForeColor = Color.FromArgb(&H404040)
                    End If
                    If .Top = 100 Then
                        .Visible = False
                    End If


                End With
            Next i

            Wait(0.07) 'Su 04.8.26

            If f0_TFlg >= 1 Then Exit Do

        Loop Until lStory(UBound(lStory) - 1).Top < 20

        '１マイナス前のレコードが画面上に来た
        'もしくは、クリックされた

        For j = 0 To UBound(lStory)
            ' Leftover lines are moved away with MoveSoto, so none stay over the title.
            MoveSoto(lStory(j), 1)
        Next j

        If f0_TFlg <> 3 Then f0_TFlg = 1

    End Sub

    Public Sub TitleSet()

        ' The logo positions must be laid out before the animation uses them.
        Call SetBef()

        '新しいLogo
        Call RogoSetEfe()

        Call mu_Qui("14", 1)

        ' Set only after the animation, so DispPlanet stays silent while the logo builds.
        f0_TFlg = 2 'タイトル表示中
        bu0.Visible = True
        'Xy イ コ ン 処 理-------------------
        bu1.Visible = False
        If GC.PCUID <> "" Then
            bu1.Visible = True
        End If
        bu2.Visible = False
        If GC.PCUID <> "" Then
            bu2.Visible = True
        End If
        bu4.Visible = True
        lWeb.Visible = True

        '3Dデータ
        '------------------------
        pr_3Dflg = True

    End Sub


    Private Sub buReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buReset.Click
        ' Replays the logo: state 0 blocks drawing during the animation, and TitleSet sets state 2
        ' again.
        If f0_TFlg = 2 Then
            f0_TFlg = 0 '一時停止
            TitleSet()
        End If
    End Sub

    Private Sub SetBef()

        '正方形にするため
        ReDim TRObj(4)
        For i = 0 To UBound(TRObj)
            With TRObj(i)
                '画像サイズ
                .Vec.r = iRD2.Width * 0.5
                If i = 4 Then
                    .Vec.r = iRLine.Width * 0.5
                End If
            End With
        Next i

        '開始座標
        TRObj(2).Vec.Now.x = Me.Width * 0.5 + TRObj(2).Vec.r
        ' TRObj start x values: piece 2 sits right of centre, piece 1 directly left of it, piece 0
        ' beyond the left edge, and pieces 3 and 4 beyond the right edge.
        TRObj(1).Vec.Now.x = TRObj(2).Vec.Now.x - TRObj(2).Vec.r - TRObj(1).Vec.r
        TRObj(0).Vec.Now.x = 0 - TRObj(0).Vec.r
        TRObj(3).Vec.Now.x = Me.Width + TRObj(3).Vec.r
        TRObj(4).Vec.Now.x = Me.Width + TRObj(4).Vec.r

        TRObj(0).Vec.Now.y = iR0.Top + iR0.Height * 0.5
        TRObj(1).Vec.Now.y = iR0.Top + iR1.Height * 0.5
        TRObj(2).Vec.Now.y = iR0.Top + iR2.Height * 0.5
        TRObj(3).Vec.Now.y = iR0.Top + iR3.Height * 0.5 + (iR1.Height - iR3.Height) * 0.5
        TRObj(4).Vec.Now.y = iR0.Top + iRLine.Height * 2.5


        '着地座標
        ReDim RoObj(4)

        Dim siz As Single
        Dim sizLin As Single

        siz = iRD2.Width * 0.5
        sizLin = iRLine.Width * 0.5
        ' Landing centres: the side pieces start off screen and the centre pair meets at
        ' mid-width.
        RoObj(0).Ce.x = 0 - siz
        RoObj(1).Ce.x = (Me.Width * 0.5) - siz
        RoObj(2).Ce.x = (Me.Width * 0.5) + siz


        RoObj(3).Ce.x = Me.Width + siz
        RoObj(4).Ce.x = Me.Width + sizLin

        RoObj(0).Ce.y = iR0.Top + iR0.Height * 0.5
        RoObj(1).Ce.y = iR0.Top + iR1.Height * 0.5
        RoObj(2).Ce.y = iR0.Top + iR2.Height * 0.5

        RoObj(3).Ce.y = iR0.Top + iR3.Height * 0.5 + (iR1.Height - iR3.Height) * 0.5
        RoObj(4).Ce.y = iR0.Top + iRLine.Height * 2.5


        'ゴール座標
        RoObj(0).LT.x = 213
        RoObj(3).LT.x = 787
        RoObj(4).LT.x = Me.Width * 0.5
    End Sub
    ''' <summary>
    ''' Final frame: the line, drawn first at 0.9 scale, then all four logo pieces on top.
    ''' </summary>
    Public Sub Rogo_003()

        Dim rBufBmap = New Bitmap(iBack.Width, iBack.Height) '画像の作成 
        g = Graphics.FromImage(rBufBmap) 'オリジナル表

        GDraw_Custam_Pos(g, RoObj(4).Ce, img4, 0.9, False)
        GDraw_Custam_Pos(g, RoObj(0).Ce, img0, 1, False)
        GDraw_Custam_Pos(g, RoObj(1).Ce, img1, 1, False)
        GDraw_Custam_Pos(g, RoObj(2).Ce, img2, 1, False)
        GDraw_Custam_Pos(g, RoObj(3).Ce, img3, 1, False)
        g.Dispose()
        Dim oldImg As Image = iBack.Image
        iBack.Image = rBufBmap
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub
    Public Sub Rogo_002()

        Dim rBufBmap = New Bitmap(iBack.Width, iBack.Height) '画像の作成 
        g = Graphics.FromImage(rBufBmap) 'オリジナル表
        GDraw_Custam_Pos(g, RoObj(0).Ce, img0, 1, False)
        GDraw_Custam_Pos(g, RoObj(1).Ce, img1, 1, False)
        GDraw_Custam_Pos(g, RoObj(2).Ce, img2, 1, False)
        GDraw_Custam_Pos(g, RoObj(3).Ce, img3, 1, False)
        g.Dispose()
        Dim oldImg As Image = iBack.Image
        iBack.Image = rBufBmap
        If oldImg IsNot Nothing Then oldImg.Dispose()
        ' Turns the spin timer on once the side pieces start sliding.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Draws only the centre pair, scaled by pi; RogoSetEfe steps it from 8 down to 1 to zoom in.
    ''' </summary>
    Public Sub Rogo_001(ByVal pi As Integer)

        Dim rBufBmap = New Bitmap(iBack.Width, iBack.Height) '画像の作成 
        g = Graphics.FromImage(rBufBmap) 'オリジナル表
        GDraw_Custam_Pos(g, RoObj(1).Ce, img1, pi, False)
        GDraw_Custam_Pos(g, RoObj(2).Ce, img2, pi, False)
        g.Dispose()
        Dim oldImg As Image = iBack.Image
        iBack.Image = rBufBmap
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub
    '新しいLogo
    '----------------------------------------------------------------------------------
    Private Sub RogoSetEfe()
        Dim x2 As Integer
        Dim i As Integer
        '--
        MuStop()

        Me.DoubleBuffered = True

        For i = 8 To 1 Step -1
            Rogo_001(i)
            Wait(0.01)
        Next i
        '2
        se_Qui("903", 1)
        Wait(1 / 10)
        Dim c As Integer = 6
        ' x2 is an Integer, so the step is rounded and the pieces may stop short of their goals.
        ' With siz 100, (213 + 100) / 6 rounds to 52, and six steps end at 212. Piece 3 moves by
        ' the same step mirrored; on a form 1000 wide it ends at 1100 - 312 = 788, so the pair
        ' stays symmetric about 500.
        x2 = (RoObj(0).LT.x - RoObj(0).Ce.x) / c
        For i = 1 To c
            sKa(RoObj(0).Ce.x, x2)
            sKa(RoObj(3).Ce.x, 0 - x2)
            Rogo_002()
            Wait(0.01)
        Next i
        '3
        se_Qui("902", 1)
        c = 3
        ' The line slides from off the right edge toward mid-width in three rounded steps.
        x2 = (RoObj(4).LT.x - RoObj(4).Ce.x) / c
        For i = 1 To c
            sKa(RoObj(4).Ce.x, x2)
            Rogo_003()
            Wait(0.01)
        Next i
        se_Qui("902", 1)

    End Sub

    Private Sub lWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lWeb.Click
        ' Mono's shell execute does not pass an address on to the desktop, so the URL opener is
        ' started by name.
        Process.Start("xdg-open", "http://game-site.example/")
    End Sub

    Private Sub bu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu2.Click
        ' bu2 opens the edit list with EL_buSide 2, unless the licence form is open.
        If f_Pass.Visible = True Then
            f_Pass.BringToFront()
            se_Buu()
        Else

            EL_buSide = 2
            f_EditListShow()

        End If
    End Sub

    Private Sub bu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu4.Click
        ' The form is hidden before AllExit runs, so it does not stay on screen during shutdown.
        Me.Hide()
        AllExit()
    End Sub


    Private Sub l3DTest_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles l3DTest.MouseUp
        With l3DTest
            .Visible = False
        End With
        bu3DReset.Visible = False
    End Sub

    Private Sub bu3DReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu3DReset.Click
        sub3DReset()
    End Sub
    Private Sub sub3DReset()
        '==
        tmpV.x = 65
        tmpV.y = 0

        sfugou.x = 0
        sfugou.y = 0.1
        Call PlanetDataInit()
        '----------------

        '宇宙の真ん中からの表示
        If pr_3Dflg = True Then
            Call DispPlanet(True)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While the spin on an axis exceeds minSokudo, each tick multiplies it by 0.925. At or
        ' below 0.1 it stays fixed, so the map never stops: 0.11 becomes 0.10175, then 0.0941, and
        ' then stays at 0.0941.
        Dim rGai As Single = 0.925

        If fAbs(sfugou.x) > minSokudo Then sJo(sfugou.x, rGai)
        tmpV.x = sfugou.x

        If fAbs(sfugou.y) > minSokudo Then sJo(sfugou.y, rGai)
        tmpV.y = sfugou.y

        If pr_3Dflg = True Then
            ' Inertia frames skip the route lines.
            Call DispPlanet(False)
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The interval is set to 150 ms on every tick, whatever the designer value was. The older
        ' sample is shifted into index 1 before the screen cursor position is taken.
        Timer2.Interval = 150
        CopyPos(syuutanPos(1), syuutanPos(0))
        syuutanPos(0).x = System.Windows.Forms.Cursor.Position.X
        syuutanPos(0).y = System.Windows.Forms.Cursor.Position.Y
    End Sub

    Private Sub lLicenseKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lLicenseKey.Click
        ' Showing f_Pass makes every start button defer to it until it is hidden.
        f_Pass.Visible = True
        f_Pass.BringToFront()

    End Sub

    Private Sub lMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lMode.Click

    End Sub


End Class
