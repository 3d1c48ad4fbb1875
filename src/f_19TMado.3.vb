' Builds the display data and screen layout for this form. SetT_TableList-style work happens in
' SetT_Lst, which turns the sorted admiral list TSor into a grid MyD of text columns with a width
' per column and fills cmbT with padded rows. SetT_TateYokoJunbi builds and sorts TSor from AMst
' and writes DispT into lTest2. The *_NumSet methods compute cell sizes, origins and grid counts
' for the icon, lost and T panels from image and panel sizes. SetZero runs startup in a fixed
' order: window sizing, icon counting, control lookup, then area, list and background.
Option Explicit On

Imports privaza.m_Const
Imports privaza.m_Data
Imports privaza.m_Math
Imports privaza.m_Utility
Imports privaza.m_Common
Imports privaza.m_3DMapCommon
Imports privaza.m_3DMapJikken
Imports privaza.m_frmShow

Partial Public Class f_19TMado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each TSor entry's n indexes AMst, and each entry fills one row of MyD with columns 0 to 28.
    ''' mgn holds a display width per column, and 0 marks a column kept only as data. The shown
    ''' columns are 1, 4, 7, 10, 13, 16, 19, 22, 24 and 26; column 4 is built from the RMst rank
    ''' name and C_Credit.
    ''' </summary>
    Private Sub SetT_Lst()

        Dim Lineclm As Integer = 28
        Dim Margin As Single = 3.0
        Dim mgn(Lineclm) As Single

        Dim rNA As AdmiralMst()
        rNA = AMst

        Dim no As Integer = 0
        For i As Integer = 0 To UBound(TSor)

            Dim ai As Integer = CInt(TSor(i).n)

            ' ReDim Preserve can only grow the last dimension, so rows are indexed by no in that
            ' dimension while the column count stays fixed at Lineclm.
            ReDim Preserve MyD(Lineclm, no)
            Dim hi As Integer
            hi = 0
            MyD(hi, no) = CStr(TSor(i).n) : mgn(hi) = 0.0 : hi += 1
            Dim str As String = RetStr(rNA(ai).A_Name(1), 10, "　")
            MyD(hi, no) = str : mgn(hi) = 10.0 : hi += 1
            MyD(hi, no) = rNA(ai).A_Name(0) : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = CStr(rNA(ai).B_RankID(1)) : mgn(hi) = 0.0 : hi += 1
            str = RetStr(RMst(rNA(ai).B_RankID(1)).A_Name, 4, "　") : stKa(str, RetStr(rNA(ai).C_Credit(1), 9, " "))
            MyD(hi, no) = str : mgn(hi) = 13.0 : hi += 1

            MyD(hi, no) = RetStr(rNA(ai).B_Com(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Com(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Com(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Man(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Man(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Man(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Int(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Int(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Int(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Mob(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Mob(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Mob(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Att(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Att(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Att(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Def(0), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Def(1), 3, " ") : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = RetStr(rNA(ai).B_Def(2), 3, " ") : mgn(hi) = Margin : hi += 1
            MyD(hi, no) = CStr(rNA(ai).C_Atb) : mgn(hi) = 0.0 : hi += 1
            str = AtbMst(rNA(ai).C_Atb).Name : MyD(hi, no) = " " & str & " "
            mgn(hi) = 4.0 : hi += 1

            ' GetAssignSyokuseki writes into str and str2 for the player's side (GC.PSide), and
            ' these become columns 25 and 26.
            str = "" : Dim str2 As String
            GetAssignSyokuseki(rNA(ai).A_UniID, GC.PSide, str, str2)
            MyD(hi, no) = str : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = str2 : mgn(hi) = 11.0 : hi += 1

            MyD(hi, no) = rNA(ai).C_FaceFile : mgn(hi) = 0.0 : hi += 1
            MyD(hi, no) = rNA(ai).A_UniID : mgn(hi) = 0.0
            no += 1
        Next i

        ' Builds one combo line per row from the columns whose mgn is not zero. mgn is shared by
        ' all rows, so every row uses the same widths. Columns 1, 4, 24 and 26 pad with a
        ' full-width space and the rest with an ASCII space.
        Dim nm() As String
        For i As Integer = 0 To UBound(MyD, 2)
            ReDim Preserve nm(i)
            For j As Integer = 0 To UBound(MyD, 1)
                If mgn(j) = 0.0 Then Continue For

                Dim sp As String = " " : Select Case j
                    Case 1, 4, 24, 26
                        sp = "　"
                End Select
                sKa(nm(i), " " & RetStrL(MyD(j, i), CInt(mgn(j)), sp))

            Next j
        Next i
        cmbT.Items.Clear()
        cmbT.Items.AddRange(nm)

    End Sub

    ''' <summary>
    ''' The lost panel cell is 1.5 times iLD's width, and its height is iLD's height plus 18. The
    ''' column count is integer division of the panel width by the cell width; for example, 300 \ 60
    ''' gives 5. The grid is centred horizontally, placed a third of the way down, and LRowI starts
    ''' at minus one row of columns.
    ''' </summary>
    Sub SlideL_NumSet()
        L_C.x = 0.0 : L_C.y = 1.0
        L_En.WH.x = iLD.Width * 1.5
        L_En.WH.y = iLD.Height + 6 + 12
        L_En.Ce.x = L_En.WH.x * 0.5 : L_En.Ce.y = iLD.Height * 0.5
        L_Dn.WH.x = LosBook.Width \ L_En.WH.x
        L_Dn.WH.y = LosBook.Height \ L_En.WH.y + 2
        L_En.LT.x = (LosBook.ClientSize.Width - L_Dn.WH.x * L_En.WH.x) * 0.5
        L_En.LT.y = (LosBook.ClientSize.Height - L_En.WH.y) * 0.33333
        LRowI = CInt(-L_Dn.WH.x)
    End Sub

    ''' <summary>
    ''' The T panel is a single column with a 3-pixel inset. Its row count is the number of cells
    ''' that fit the height plus 2, and TRowI starts at -1.
    ''' </summary>
    Sub SlideT_NumSet()
        T_En.LT.x = 3
        T_En.LT.y = 3
        T_En.WH.x = iFD.Width * 1.1
        T_En.WH.y = iFD.Height * 1.1 + 6
        T_En.Ce.x = T_En.WH.x * 0.5
        T_En.Ce.y = T_En.WH.y * 0.5

        T_Dn.WH.x = 1
        T_Dn.WH.y = (TBook.Height - T_En.LT.y) \ T_En.WH.y + 2

        TRowI = -1

        RankP.ang = 135.0 : RankP.bey = 25.0


    End Sub

    ''' <summary>
    ''' The order matters: icons are counted first, the list is prepared next, and then the icon
    ''' grid is laid out.
    ''' </summary>
    Private Sub Set_Slide()

        SetIconCount()

        SetTateYokoJunbi_2()

        Slide_NumSet()

    End Sub

    ''' <summary>
    ''' Loads three images of each kind from the relative Icon folder. Image.FromFile throws if any
    ''' file is missing.
    ''' </summary>
    Sub Slide_GRead()

        For i As Integer = 0 To 2

            markG(i) = Image.FromFile("Icon/icm" & CStr(i) & ".gif")

            LvG(i) = Image.FromFile("Icon/icL" & CStr(i) & ".gif")
            BChkG(i) = Image.FromFile("Icon/IcChk" & CStr(i) & ".jpg")

        Next i

    End Sub

    ''' <summary>
    ''' The icon grid count adds 4 spare cells in each direction beyond those that fit. BChkP's
    ''' angle and radius run from the cell centre to the point (lMD.Width, 0), since lenG.y stays 0,
    ''' and the radius is scaled by 0.75. ChkBPG is a rectangle the size of BChkG(2), centred at
    ''' that polar position. CInt rounds the angle to the whole number used to index Dxy.
    ''' </summary>
    Sub Slide_NumSet()

        I_En.LT.x = iMD.Width * 0.35 : I_En.LT.y = iMD.Height * 0.5
        I_En.WH.x = lMD.Width : I_En.WH.y = iMD.Height + lMD.Height
        I_En.Ce.x = lMD.Width * 0.5 : I_En.Ce.y = iMD.Height * 0.5
        I_Dn.WH.x = (IcBook.Width - I_En.LT.x) \ I_En.WH.x + 4
        I_Dn.WH.y = (IcBook.Height - I_En.LT.y) \ I_En.WH.y + 4

        IcCatei = -YobunN

        Dim BChkRad As Single : Dim BChkAngle As Single : Dim lenG As vXyz
        lenG.x = lMD.Width
        xy1_2toAngle_Pos(I_En.Ce, lenG, BChkAngle, BChkRad)
        BChkP.ang = BChkAngle : BChkP.bey = BChkRad * 0.75

        ChkBPG.Ce = fJoPos(Dxy(CInt(BChkP.ang)), BChkP.bey)
        ChkBPG.WH.x = BChkG(2).Size.Width : ChkBPG.WH.y = BChkG(2).Size.Height
        ChkBPG.LT.x = ChkBPG.Ce.x - ChkBPG.WH.x * 0.5 : ChkBPG.LT.y = ChkBPG.Ce.y - ChkBPG.WH.y * 0.5

        xy1_2toAngleNomi_Pos(I_En.Ce, dPos, BChkAngle)
        AtbP.ang = BChkAngle : AtbP.bey = 35
        LvP.ang = 135 : LvP.bey = 30
        EqP.ang = 270 : EqP.bey = 18
        markP.ang = 315 : markP.bey = 25

        ' The same polar placement is used for the lost cell, measured from iLD's centre to its
        ' right edge, with a fixed radius of 26.
        lenG.x = CInt(iLD.Width) : Dim lenC As vXyz : lenC.x = iLD.Width * 0.5 : lenC.y = iLD.Height * 0.5
        xy1_2toAngleNomi_Pos(lenC, lenG, BChkAngle)
        LBChkP.ang = BChkAngle : LBChkP.bey = 26

        ChkLBPG.Ce = fJoPos(Dxy(CInt(LBChkP.ang)), LBChkP.bey)
        ChkLBPG.WH.x = BChkG(2).Size.Width : ChkLBPG.WH.y = BChkG(2).Size.Height
        ChkLBPG.LT.x = ChkLBPG.Ce.x - ChkLBPG.WH.x * 0.5 : ChkLBPG.LT.y = ChkLBPG.Ce.y - ChkLBPG.WH.y * 0.5


    End Sub


    ''' <summary>
    ''' Controls are found by name with a two-digit index. Each buSort button is placed right after
    ''' the previous one, with a 1-pixel gap, except indexes 3 to 7, which butt together.
    ''' </summary>
    Sub Set_ControlToObjKa() 'コントロールをオブジェクトに代入

        For i As Integer = 0 To UBound(buIc)
            buIc(i) = Me.Controls("buIc" & RetStr0(i, 2))
        Next i

        For i As Integer = 0 To UBound(buSort)
            buSort(i) = Me.Controls("buSort" & RetStr0(i, 2))
            Dim sa As Integer = 1
            If i > 2 And i <= 7 Then sa = 0
            If i > 0 Then buSort(i).Left = buSort(i - 1).Left + buSort(i - 1).Width + sa
        Next i

    End Sub

    ''' <summary>
    ''' DIM_zC ends as iSIc in both branches. The window is resized so the client area ends at
    ''' iSIc's left and top; for example, a width of 816 with client width 800 and iSIc.Left of 600
    ''' gives 616.
    ''' </summary>
    Sub SetDebObj()

        Dim osi2 As Boolean = (zPMode >= 2)
        buReset.Visible = osi2

        Dim DIM_zC As Object : DIM_zC = iFD
        DIM_zC = iSIc : If osi2 = False Then DIM_zC = iSIc
        Dim DIM_Dts As m_3DMapJikken.vXyz
        DIM_Dts.x = (Me.Width - ClientSize.Width) + DIM_zC.Left
        DIM_Dts.y = (Me.Height - ClientSize.Height) + DIM_zC.Top

        Me.Width = DIM_Dts.x
        Me.Height = DIM_Dts.y
    End Sub

    ''' <summary>
    ''' Icons flagged D_Baikyaku or D_SiyouZumi are skipped. A_YID 0 to 4 count into slot 0, 5
    ''' counts into slot 1, and any other value is ignored.
    ''' </summary>
    Sub SetIconCount() 'アイコンのカウント

        pr_IconCnt(0) = 0 : pr_IconCnt(1) = 0
        For i As Integer = 0 To UBound(IcDat)
            With IcDat(i)
                If .D_Baikyaku Or .D_SiyouZumi Then Continue For
                Select Case .B_IM.A_YID
                    Case 0 : sKa(pr_IconCnt(0), 1)
                    Case 1 : sKa(pr_IconCnt(0), 1)
                    Case 2 : sKa(pr_IconCnt(0), 1)
                    Case 3 : sKa(pr_IconCnt(0), 1)
                    Case 4 : sKa(pr_IconCnt(0), 1)
                    Case 5 : sKa(pr_IconCnt(1), 1) 'lost
                End Select
            End With
        Next i


    End Sub

    Public Sub SetZero()
        SetDebObj() '画面設定

        SetIconCount()
        Set_ControlToObjKa()


        SetEqArea()

        SetT_TateYokoJunbi()
        SetBG()
        lIc.BringToFront()

    End Sub

    ''' <summary>
    ''' Unlike SetIconCount, this counts every A_YID 5 icon without checking the flags, and it shows
    ''' the three lost controls only if there is at least one.
    ''' </summary>
    Public Sub LosBookVisiSet()

        Dim sL As Long = 0
        For Each iCon As iConData In IcDat
            With iCon
                If .B_IM.A_YID = 5 Then sKa(sL, 1)

            End With
        Next iCon


        LosBook.Visible = (sL > 0)
        vLBar.Visible = (sL > 0)
        lLosCnt.Visible = (sL > 0)

    End Sub

    ''' <summary>
    ''' Collects unflagged A_YID 5 icons. The sort key is the YID followed by the two-digit SyuID;
    ''' for example, YID 5 and SyuID 7 give "507".
    ''' </summary>
    Public Sub SetL_TateYokoJunbi()

        ReDim Preserve LosSor(0)

        Dim clm As Long = 0

        For i As Integer = 0 To UBound(IcDat)
            With IcDat(i)
                If .D_Baikyaku = False And .D_SiyouZumi = False Then

                    If .B_IM.A_YID = 5 Then
                        ReDim Preserve LosSor(CInt(clm))
                        With LosSor(CInt(clm))
                            .n = i
                            .Value = IcDat(i).B_IM.A_YID & RetStr0(IcDat(i).B_IM.A_SyuID, 2)
                        End With
                        sKa(clm, 1)
                    End If
                End If
            End With
        Next i


        RndQuickSort(LosSor, LBound(LosSor), UBound(LosSor), True)

    End Sub

    ''' <summary>
    ''' Needs IcDat(0) to exist. Only AMst entries with B_CanDo = 1 on the selected side f19_SelSide
    ''' are kept, and they are sorted by A_Name(0).
    ''' </summary>
    Public Sub SetT_TateYokoJunbi()

        Dim curI As String() : ReDim curI(0)

        curI(0) = CStr(IcDat(0).B_IM.A_YID) & CStr(IcDat(0).B_IM.A_SyuID)

        If curI(0) = "" Then Exit Sub

        Dim nmb As Integer = UBound(curI)
        ReDim Preserve TSor(0)

        Dim clm As Long = 0

        Dim rNA As AdmiralMst()
        rNA = AMst

        For i As Integer = 0 To UBound(rNA)
            With rNA(i)
                If (.B_CanDo = 1) And (.A_Side = f19_SelSide) Then
                    ReDim Preserve TSor(CInt(clm))
                    With TSor(CInt(clm))
                        .n = i
                        .Value = AMst(i).A_Name(0)
                    End With
                    sKa(clm, 1)
                End If
            End With
        Next i

        RndQuickSort(TSor, LBound(TSor), UBound(TSor), True)

        sortBuSort_bef(buSort01)

        Dim str As String = ""
        ' Writes one line per DispT entry, with the rank name, a space and the name.
        For i As Integer = 0 To UBound(DispT)
            Dim rnI As Integer = CInt(DispT(i).n)
            Dim nm As String = rNA(rnI).A_Name(0) : Dim rNm As String = RMst(rNA(rnI).B_RankID(1)).A_Name
            sKa(str, rNm & " " & nm & " ")
            sKa(str, NL(1))
        Next i

        lTest2.Text = str


    End Sub


    ''' <summary>
    ''' Draws the "bg09" background onto this form.
    ''' </summary>
    Sub SetBG()
        BGaDraw_Bef(Me, "bg09")

    End Sub

End Class
