' Loads master tables, save data and GIF images from relative paths into module-level arrays. Each
' text table is read whole into an ArrayList and split on commas, and reading stops at the first
' line whose first field is empty. Each field is taken at index sP, and sKa(sP, 1) is called
' before the next one. Load order matters because later readers index earlier arrays: ReadIcMst
' runs before GIcon_Read and ReadIcDat, ReadIcGrow before ReadIcDat, and ReadIPMst before
' ReadIPDat.
Partial Module m_Data





    Private Sub GIcon_Read()
        ' tYID starts as Nothing, which VB compares as an empty string, so the first row always
        ' opens a new group.
        Dim tYID As String
        '無印はここで作ります
        ReDim Preserve GIcon(0)
        GIcon(0).Initialize(0)

        ' Rows are grouped only while they share A_YID with the row before, so IcMst must list
        ' each A_YID in one consecutive run. For example, YIDs 1,1,2 give GIcon(1) two images and
        ' GIcon(2) one.
        For i1 = 0 To UBound(IcMst)
            Dim nYID = CStr(IcMst(i1).A_YID)
            Dim fName As String = CStr(IcMst(i1).A_YID) + RetStr0(IcMst(i1).A_SyuID, 3)

            Dim sZai = UBound(GIcon)
            Dim sKo = UBound(GIcon(sZai).img)

            ' A new A_YID appends a GIcon entry. A repeated one calls Initialize on the current
            ' entry with the next image count.
            If tYID <> nYID Then
                ReDim Preserve GIcon(sZai + 1)
                GIcon(sZai + 1).Initialize(1)
            Else
                GIcon(sZai).Initialize(sKo + 1)
            End If

            ' The bounds are read again after the resize, so the image lands in the last img slot
            ' of the last GIcon entry.
            sZai = UBound(GIcon)
            sKo = UBound(GIcon(sZai).img)
            Select Case nYID
                ' Every icon with A_YID 3 or 4 shares one image instead of a per-SyuID file.
                Case 3, 4
                    GIcon(sZai).img(sKo) = Image.FromFile("Icon/Ic3000.gif")
                Case Else
                    ' Image.FromFile throws if the GIF is missing, and it keeps the file open
                    ' while the Image is alive.
                    GIcon(sZai).img(sKo) = Image.FromFile("Icon/Ic" + fName + ".gif")
            End Select

            tYID = nYID

        Next

    End Sub
    Private Sub GPla_Read()
        ' Builds one image per PlaMst row, indexed like PlaMst, with the file name built from
        ' A_ID.
        ReDim GPla(UBound(PlaMst))
        For i1 As Integer = 0 To UBound(GPla)
            GPla(i1) = Image.FromFile("Pla/plane" + RetStr0(PlaMst(i1).A_ID, 2) + ".gif")
        Next i1
    End Sub
    Private Sub G_Atb_Read()
        ' ReDim(5) gives six slots, 0 through 5, and a file is read for each.
        ReDim G_Atb(5)
        For i1 As Integer = 0 To UBound(G_Atb)
            G_Atb(i1) = Image.FromFile("Icon/Atb" + RetStr0(i1, 2) + ".gif")
        Next i1
    End Sub
    Private Sub G_Abi_Read()
        ReDim G_Abi(5)
        For i1 As Integer = 0 To UBound(G_Abi)
            G_Abi(i1) = Image.FromFile("Gazo/Abi" + CStr(i1) + ".gif")
        Next i1
    End Sub
    Private Sub GPin_Read()
        ' Two slots, Pin0 and Pin1.
        ReDim G_Pin(1)
        For i1 As Integer = 0 To UBound(G_Pin)
            G_Pin(i1) = Image.FromFile("Gazo/Pin" + CStr(i1) + ".gif")
        Next i1
    End Sub
    Private Sub GAsYa_Read()
        GAsYa = Image.FromFile("Turn/astya000.gif")
    End Sub
    Public Sub CreateFile(ByVal pPathFName As String)
        ' File.Create makes an empty file, or empties an existing one, and Using closes the
        ' stream.
        Using stmConn As IO.FileStream = System.IO.File.Create(pPathFName)
            If stmConn IsNot Nothing Then stmConn.Close()
        End Using
    End Sub
    Public Sub ReadIPMst()

        Dim sr As New IO.StreamReader("fm/IPMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim r As String
        Dim aList As New ArrayList()
        Do While sr.Peek() > -1
            aList.Add(sr.ReadLine())
        Loop

        ' One row counter for each type, so [type] must be 0 or 1 or the index fails.
        Dim cou(1) As Integer
        Dim s As String()
        Dim sP As Integer

        Dim [type] As Integer ' 0:通常   1:
        For Each r In aList
            s = r.Split(",")
            If s(0) = "" Then Exit For
            sP = 0
            [type] = CInt(s(sP))
            sKa(sP, 1)
            ' Initialize is called with that type's current count before the b slot at that count
            ' is filled.
            IPMst([type]).Initialize(cou([type]))

            With IPMst([type]).b(cou([type]))
                .MinRank = CInt(s(sP)) : sKa(sP, 1)
                .Joretsu = CInt(s(sP)) : sKa(sP, 1)
                .Name = s(sP) : sKa(sP, 1)
            End With

            ' The type's counter is passed to sKa only after its row is stored.
            sKa(cou([type]), 1)

        Next

        sr.Close()

    End Sub
    Public Sub ReadIcMst()

        Dim sr As New IO.StreamReader("fm/IcMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim r As String
        Dim aList As New ArrayList()
        Do While sr.Peek() > -1
            aList.Add(sr.ReadLine())
        Loop

        Dim ex() As String
        Dim max As Integer
        Dim sP As Integer

        Dim tCou As Integer = 0
        For Each r In aList
            ex = r.Split(",")
            If ex(0) = "" Then Exit For

            ReDim Preserve IcMst(tCou)
            With IcMst(tCou)
                .Initialize()

                sP = 0
                .A_YID = CInt(ex(sP)) : sKa(sP, 1)
                .A_SyuID = ex(sP) : sKa(sP, 1)
                .A_Name = ex(sP) : sKa(sP, 1)
                .B_Cate = CInt(ex(sP)) : sKa(sP, 1)
                .B_Eq = CInt(ex(sP)) : sKa(sP, 1)
                ' The B_Dou column is a string held one character per element. For "abc", max is 2
                ' and B_Dou gets "a", "b", "c". An empty column gives max -1.
                max = Len(ex(sP)) - 1
                .Initialize_B(max)
                For i1 = 0 To UBound(.B_Dou)
                    .B_Dou(i1) = Mid(ex(sP), i1 + 1, 1)
                Next
                sKa(sP, 1)
                .C_GetPer = CSng(ex(sP)) : sKa(sP, 1)
                ' Val turns a non-numeric column into 0 where CInt would throw. Only element 0 of
                ' each stat array is loaded from the file.
                .C_pCom(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .C_pMan(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .C_pInt(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .C_pMob(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .C_pAtt(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .C_pDef(0) = CInt(Val(ex(sP))) : sKa(sP, 1)
                .A_Price = CLng(ex(sP)) : sKa(sP, 1)
                .A_text = ex(sP) : sKa(sP, 1)
                .A_mNo = ex(sP) : sKa(sP, 1)

            End With

            tCou += 1
        Next

        sr.Close()

    End Sub
    Public Sub ReadIcGrow()

        Dim sr As New IO.StreamReader("fm/IcGrow.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim r As String
        Dim aList As New ArrayList()
        Do While sr.Peek() > -1
            aList.Add(sr.ReadLine())
        Loop

        Dim ex() As String
        Dim sP As Integer

        Dim tCou As Integer = 0
        For Each r In aList
            ex = r.Split(",")
            If ex(0) = "" Then Exit For

            ReDim Preserve IcGrow(tCou)
            With IcGrow(tCou)
                .Initialize()

                sP = 0
                .A_GTID = CInt(ex(sP)) : sKa(sP, 1)
                .A_Name = ex(sP) : sKa(sP, 1)

                ' The row needs one numeric column after the name for every slot of p.
                For i1 = 0 To UBound(.p)
                    .p(i1) = CSng(ex(sP)) : sKa(sP, 1)
                Next

            End With

            tCou += 1
        Next

        sr.Close()

    End Sub
    Public Sub ReadIPDat()

        ' When FileUmuChk_Nai_Create returns False, nothing is read.
        If FileUmuChk_Nai_Create("SaveD/IPDat.dat") = False Then Exit Sub

        Dim sr As New IO.StreamReader("SaveD/IPDat.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim r As String
        Dim aList As New ArrayList()
        Do While sr.Peek() > -1
            aList.Add(sr.ReadLine())
        Loop

        Dim s() As String
        Dim sP As Integer

        Dim sN, nin As Integer
        For Each r In aList
            s = r.Split(",")
            If s(0) = "" Then Exit For
            sP = 0
            sN = CInt(s(sP)) : sKa(sP, 1)
            nin = CInt(s(sP)) : sKa(sP, 1)
            ' sN picks the IPMst type and nin the b index, so both must already exist from
            ' ReadIPMst.
            IPMst(sN).b(nin).AdUID = s(sP) : sKa(sP, 1)
        Next

        sr.Close()

    End Sub
    Public Sub ReadIcDat()
        ' IcDat is reset to one blank entry before the file check, so an empty or skipped load
        ' still leaves IcDat(0).
        ReDim IcDat(0)
        With IcDat(0)
            .Initialize()
            .B_IM.Initialize()
            .B_GT.Initialize()
        End With


        If FileUmuChk_Nai_Create("SaveD/IcDat.dat") = False Then Exit Sub

        Dim sr As New IO.StreamReader("SaveD/IcDat.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim r As String
        Dim aList As New ArrayList()
        Do While sr.Peek() > -1
            aList.Add(sr.ReadLine())
        Loop

        Dim s() As String
        Dim sP As Integer
        Dim tCou As Integer = 0
        Dim IcYId, IcSId, tI As String
        Dim nCou As Integer
        Dim GNo As Integer

        For Each r In aList
            s = r.Split(",")
            If s(0) = "" Then Exit For
            sP = 0
            tI = s(sP) : sKa(sP, 1)
            IcYId = s(sP) : sKa(sP, 1)
            IcSId = s(sP) : sKa(sP, 1)
            ' The master row is looked up by A_YID text followed by SyuID text. A row with no
            ' match (-1) is skipped along with its remaining columns, and tCou is not passed to
            ' sKa.
            nCou = rIcYSyuIDtoMi(IcYId + IcSId)
            If nCou > -1 Then
                ReDim Preserve IcDat(tCou)
                With IcDat(tCou)
                    .Initialize()

                    .B_IM.Initialize()
                    .B_GT.Initialize()

                    .A_UniID = tI

                    ' B_Dou is sized from the master before copying, because Copy_IcMst writes to
                    ' it by the master's bounds.
                    .B_IM.Initialize_B(UBound(IcMst(nCou).B_Dou))
                    Copy_IcMst(.B_IM, IcMst(nCou))
                    .C_Lv(0) = CInt(s(sP)) : sKa(sP, 1)
                    .C_Lv(1) = CInt(s(sP)) : sKa(sP, 1)

                    ' GNo is a position in IcGrow, that is file order, not an A_GTID value.
                    GNo = CInt(s(sP)) : sKa(sP, 1)
                    .B_GT = IcGrow(GNo)
                    .GTby = CSng(s(sP)) : sKa(sP, 1)

                    .C_Atb = CInt(s(sP)) : sKa(sP, 1)
                    .C_Fit = CInt(s(sP)) : sKa(sP, 1)

                    .D_InExp = CLng(s(sP)) : sKa(sP, 1)

                End With

                sKa(tCou, 1)
            End If
        Next

        sr.Close()

    End Sub
    ''' <summary>
    ''' B_IM's B_Dou must already have at least as many elements as the source's, and the source's
    ''' stat arrays must be at least as long as B_IM.C_pCom. The stat loop runs to B_IM.C_pCom's
    ''' bound across all six arrays.
    ''' </summary>
    Public Sub Copy_IcMst(ByRef B_IM As IconMst, ByVal IcMst As IconMst)
        With IcMst
            B_IM.A_YID = .A_YID
            B_IM.A_SyuID = .A_SyuID
            B_IM.A_Name = .A_Name
            B_IM.B_Cate = .B_Cate
            B_IM.B_Eq = .B_Eq
            For i1 = 0 To UBound(.B_Dou)
                B_IM.B_Dou(i1) = .B_Dou(i1)
            Next
            B_IM.C_GetPer = .C_GetPer
            For i1 = 0 To UBound(B_IM.C_pCom)
                B_IM.C_pCom(i1) = .C_pCom(i1)
                B_IM.C_pMan(i1) = .C_pMan(i1)
                B_IM.C_pInt(i1) = .C_pInt(i1)
                B_IM.C_pMob(i1) = .C_pMob(i1)
                B_IM.C_pAtt(i1) = .C_pAtt(i1)
                B_IM.C_pDef(i1) = .C_pDef(i1)
            Next
            B_IM.A_Price = .A_Price
            B_IM.A_text = .A_text
            B_IM.A_mNo = .A_mNo
        End With
    End Sub
End Module
