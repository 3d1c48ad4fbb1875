' Sets up the battle form before play: it sizes the window to the screen, allocates the bomb, beam
' and missile pools, scales ship and asteroid physics values, builds the spatial grid and
' collision list, and prepares the versus and formation panels. SetZero runs these steps in a
' fixed order, because the grid size depends on asteroid radii converted earlier and the collision
' list depends on the sizes of UD, AstD and MisD. VSAreaSet, called from SetZero, builds the fleet
' strength bars from FlSide and FD, so both must already be filled.
Imports System.Math

Partial Public Class f_20Battle
    Inherits System.Windows.Forms.Form

#Region "ゼロッ"
    Private Sub SetZero()

        SetDebObj()


        Me.Width = 1000
        Me.Height = 700

        ' Width becomes 95% and height 99% of the primary screen, replacing the 1000x700 set just
        ' above; a 1920x1080 screen gives 1824 by about 1069.
        Me.Width = Screen.PrimaryScreen.Bounds.Width * 0.95
        Me.Height = Screen.PrimaryScreen.Bounds.Height * 0.99

        Dim oldsyoukyo = Screen.PrimaryScreen.Bounds.Height
        ' When docked bars make the working area shorter than the screen, the height drops to the
        ' working area, e.g. 1040 instead of 1069.
        If oldsyoukyo <> SystemInformation.WorkingArea.Height Then
            Me.Height = SystemInformation.WorkingArea.Height
        End If


        HaichiCe(dWak0, paVs, 3, 0, 0)
        HaichiCe(dWak1, paCom, 1, 0, 0)
        HaichiCe(dWak2, iZoom0, 0, 0, 0)

        paVs.BringToFront()
        paCom.BringToFront()
        iZoom0.BringToFront()


        GC.A_ChaseUID = -1


        SetFD_000()


#Region "タイマー"
        C_TimMax = 200
        C_TimMin = 10
#End Region

#Region "ディスプレー"
        GC.DAng = 0
        GC.BCGen.x = 5000
        GC.BCGen.y = 5000
        ' The view and its anchor start on the first unit's current position, so UD must hold at
        ' least one entry here.
        GC.DGen.x = UD(0).oVec.Vec.Now.x
        GC.DGen.y = UD(0).oVec.Vec.Now.y

        bAreaWH.x = 10000
        bAreaWH.y = 10000

        AnchorD.Pos = GC.DGen
        AnchorD.img = LoadImg("Gazo", "Arow00.gif")

        Set_lz()
#End Region

#Region "重力加算"

#Region "重力の係数"

        Gby.fby = 0.13
        Gby.sby = 0.15
        Gby.oby = 0.15
#End Region

        For i = 0 To UBound(UD)
            ' Radii are scaled by sby times 0.5, i.e. 0.075, so a radius of 100 becomes 7.5; Gr
            ' starts equal to that scaled radius, and mass is the length, width and height product
            ' from SMst1 for the unit's side and SID.
            UD(i).oVec.Vec.r = UD(i).oVec.Vec.r * Gby.sby * 0.5
            UD(i).oVec.Vec.Gr = UD(i).oVec.Vec.r
            UD(i).oVec.Vec.Mass = (SMst1(UD(i).A_Side, UD(i).B_SID).D_Length * SMst1(UD(i).A_Side, UD(i).B_SID).D_Width * SMst1(UD(i).A_Side, UD(i).B_SID).D_Height)
        Next
#End Region

#Region "Bom初期設定"
        ReDim bomD(300)
        For i = 0 To UBound(bomD)
            ' AniID -1 marks a pool slot as free; the beam and missile pools below use the same
            ' marker.
            bomD(i).AniID = -1
        Next
#End Region


#Region "Beam初期設定"
        ReDim beD(300)
        ReDim beDRnd(300)
        For i = 0 To UBound(beD)
            beD(i).AniID = -1
            ' beDRnd and MisDRnd start as the identity order 0 to 300.
            beDRnd(i) = i
        Next
#End Region

#Region "Missile初期設定"
        ReDim MisD(300)
        ReDim MisDRnd(300)
        For i = 0 To UBound(MisD)
            MisD(i).AniID = -1

            MisD(i).oVec.Vec.Mass = 1000

            MisDRnd(i) = i
        Next
#End Region

#Region "画面サイズ設定"
        disWH.x = ClientSize.Width
        disWH.y = ClientSize.Height

        disPos.x = ClientSize.Width * 0.5
        disPos.y = ClientSize.Height * 0.5
#End Region

#Region "バトルエリア"
        B_MapArea.LT = dPos
        B_MapArea.WH.x = 10000
        B_MapArea.WH.y = 10000

        B_MapArea.Ce = fDivPos(B_MapArea.WH, 2)

#End Region

        Flr(0) = 30
        Flr(1) = 30

        SetRoutData(-1)

        ReDim CRCnt(UBound(FD))

        CountIniShips()

        Dfby_Izon()


        ' An oID of -1 in the first asteroid slot skips both the conversion loop and the
        ' TimerSadou call.
        If AstD(0).oID = -1 Then
            GoTo hiki
        End If

#Region "重力数値変換"
        For i = 0 To UBound(AstD)
            With AstD(i)
                ' The position vector d is transformed per asteroid kind: kinds 0, 4, 5 and 19 go
                ' through sKaPos, the rest through sJoPos with a factor of 0.01, 0.1 or 0.02.
                Select Case .GID
                    Case 0, 4, 5, 19
                        sKaPos(.Vec.d, .Vec.d, -1)
                    Case 1
                        sJoPos(.Vec.d, 0.01)
                    Case 2, 3
                        sJoPos(.Vec.d, 0.1)
                    Case Else
                        sJoPos(.Vec.d, 0.02)
                End Select
                Dim bbr As Single = Get_AorB(GAst(.GID).Width, GAst(.GID).Height, "small")
                Select Case .GID
                    Case 0
                        .Vec.Gr = .Vec.r * 10
                        ' Masses above 1e10 are first divided by 100000, then passed through
                        ' CalcMP.
                        If .Vec.Mass > 10000000000.0 Then
                            .Vec.Mass = .Vec.Mass / 100000
                        End If
                        .Vec.Mass = CalcMP(.Vec.Mass, 100000)
                    Case 1
                        .Vec.Gr = .Vec.r * 20
                        If .Vec.Mass > 10000000000.0 Then
                            .Vec.Mass = .Vec.Mass / 100000
                        End If
                        .Vec.Mass = CalcMP(.Vec.Mass, 100000)
                    Case Else
                        .Vec.Gr = .Vec.r * .Vec.grby
                        ' Other kinds take Gr from their own grby factor and mass from their image
                        ' width and height.
                        .Vec.Mass = CalcMP(CalcMP(GAst(.GID).Width, GAst(.GID).Height), 10)
                End Select
                ' Dsipr is half the larger image side, e.g. 30 for a 60x40 image.
                .Vec.Dsipr = Get_AorB(GAst(.GID).Width, GAst(.GID).Height, "big") * 0.5

                .Vec.Solid0 = .Vec.Mass
                .Vec.Solid1 = .Vec.Mass


                Select Case .GID
                    Case 0, 1
                        ' Kinds 0 and 1 store r/Gr, so kind 0 gets 0.1 and kind 1 gets 0.05; other
                        ' kinds instead get a random spin direction of +1 or -1 and a random rate
                        ' mAng.
                        .Vec.Gr_AniN = .Vec.r / .Vec.Gr
                    Case Else
                        .Vec.nAng = 1
                        If rTrue("0.5") = True Then .Vec.nAng = -1
                        .Vec.mAng = rRnd(2, 0.1)
                        .Vec.Gr_AniN = 0
                End Select


            End With
        Next
#End Region

        TimerSadou()

hiki:

#Region "小惑星最大径"
        ' astMax ends as the largest of every asteroid image's bigger side and every asteroid's
        ' Gr.
        Dim astMax As Single = 0

        For Each ss As Image In GAst
            Dim uuD As Single = Get_AorB(ss.Width, ss.Height, "big")
            astMax = Get_AorB(astMax, uuD, "big")
        Next
        For Each sst As ObjVec In AstD
            If astMax < sst.Vec.Gr Then
                astMax = sst.Vec.Gr
            End If
            astMax = Get_AorB(astMax, sst.Vec.Gr, "big")
        Next
        ' The 10000-wide area is cut into square cells a quarter of astMax wide; with astMax 400,
        ' BunL is 100, BunN is 100 and bfBlo below gets 10000 cells.
        BunL = astMax / 4
        BunN = Ceiling(10000 / BunL)
#End Region

#Region "bfBlo初期設定"
        Dim fbCnt As Long = (BunN ^ 2) - 1
        ReDim bfBlo(fbCnt)
        InitArrStr(bfBlo, "")
#End Region

        ' One collision slot per unit, asteroid and missile; e.g. 10 units, 5 asteroids and 301
        ' missiles give an upper bound of 315.
        Dim ColiCnt As Long = UD.Length + AstD.Length + MisD.Length - 1

        ReDim KoAr(ColiCnt)

        Dim cFlg As Long = 0

        ' Groups are packed in the order units, asteroids, missiles; cFlg is read after each call
        ' so AstStI and MisStI hold where the asteroid and missile groups begin.
        SetKoAr(KoAr, UBound(UD), cFlg, 0, True)
        AstStI = cFlg

        SetKoAr(KoAr, UBound(AstD), cFlg, 1, True)
        MisStI = cFlg

        SetKoAr(KoAr, UBound(MisD), cFlg, 2, False)

        SetColiArrA()

        ChkColorSet()

#Region "VS艦隊用"
        VSAreaSet()

#End Region

        SpeedKagen(0)

        DispData()

        set_Pin(iPin, GC.A_PinVS)
        ' Each panel shows only when its pin setting is nonzero.
        paVs.Visible = (GC.A_PinVS <> 0)

        set_Pin(iPin_Com, GC.A_PinCom)
        paCom.Visible = (GC.A_PinCom <> 0)

#Region "陣形表示 Jinkei"
        For i = 0 To 4
            prjFn(i) = paJin.Controls("jFn" & i)
            prjFn(i).visible = False
        Next
#End Region

        ' jby is the width ratio of this form's formation image to the one in f_11Hensei; e.g. 200
        ' over 400 gives 0.5, so a cell of 40 becomes 20, jUr 10 and unJby 2.
        jby = iJin.Width / f_11Hensei.iJin.Width
        jmasuWH = m_frm1.masuwh * jby
        jUr = jmasuWH * 0.5
        unJby = 1 / jby

        For i = 0 To 5
            oFace(i) = Me.Controls("iface" & i)
            oFace(i).Visible = False
            ' The first face is placed against iJBook and each later face against the one before
            ' it, so the loop order matters.
            If i = 0 Then
                HaichiYosumi(oFace(i), iJBook, 6, 0, -1)
            End If
            If i > 0 Then
                HaichiYosumi(oFace(i), oFace(i - 1), 13, 0, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Control names must follow the side and fleet digit pattern, e.g. iFn03 for side 0, fleet 3,
    ''' or the lookups below return nothing.
    ''' </summary>
    Sub VSAreaSet()

        iYuui = iYuui_w
        prYuui_wMax.W = iYuui.width
        ' The advantage bar's full scale is the sum of both sides' FlSide values.
        prYuui_wMax.Max = FlSide(0, 0) + FlSide(1, 0)

#Region "艦隊ＨＰ"

        For f = 0 To 1
            lName(f) = paVs.Controls("lName" & f)
            prlF(f) = paVs.Controls("lF" & f)
            prPFw(f) = paVs.Controls("pFw" & f)

            For fn = 0 To 4
                prIFn(f, fn) = paVs.Controls("iFn" & f & fn)
                prlFn(f, fn) = paVs.Controls("lFn" & f & fn)
                prIFB(f, fn) = prPFw(f).Controls("iFB" & f & fn)
            Next

        Next


        prPFw_wMax.W = prPFw(0).Width
        ' A side bar reaches full width at 75000, five fleets of 15000 each; a single fleet bar
        ' gets one fifth of that width.
        prPFw_wMax.Max = 15000 * 5

        prPFn_wMax.W = prPFw_wMax.W / 5
        prPFn_wMax.Max = 15000

hyj_Pl:
        For f = 0 To 1

            prPFw(f).Width = reBarWidth_Bef(FlSide(f, 0), prPFw_wMax)
            ' Side 0's left edge is moved so its right edge stays at iLine.Left, making its bar
            ' grow leftward.
            If f = 0 Then prPFw(f).Left = iLine.Left - prPFw(f).Width

            For fn = 0 To 4
                ' All fleet icons and labels are hidden first; the loop below reveals only those
                ' with an entry in FD.
                prIFn(f, fn).Visible = False
                prlFn(f, fn).Visible = False
            Next

            lName(f).Text = RetSide(FD(FDst(f).st).A_Side, "軍")

        Next


#End Region


        Dim nTag = 0
        For i = 0 To UBound(FD)
            prIFn(FD(i).A_Side, FD(i).A_FNo).Visible = True
            prlFn(FD(i).A_Side, FD(i).A_FNo).Visible = True
            prIFn(FD(i).A_Side, FD(i).A_FNo).Tag = nTag
            prlFn(FD(i).A_Side, FD(i).A_FNo).Tag = nTag
            sKa(nTag, 1)
        Next

        lTime0.Visible = False

    End Sub
#End Region


End Class
