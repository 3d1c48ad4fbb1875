' Loads the program's comma-separated data files, each opened with the EnSh_Jis encoding, into the
' module's shared arrays and lists. Allocation and fleet grids come from master files under folfm
' or, when pi is 1, from saved copies under folSaveD. The AssA and AlloA readers fall back on the
' master list when the check on the saved file returns False, and then call the matching Saveto
' routine. Most readers load the whole file into memory before parsing it. The message, help,
' tutorial and st2 readers treat a line containing a comma as the start of an entry and a
' comma-free line as a continuation of the current one. ReadAssMstG must fill AssMst before
' ReadAssDataG can fall back on it, and eAstM must be filled before asteroid files are read.
Partial Module m_Data

    Private Const ffFleetMst As String = "ffFleetMst.dat"
    Private Const ffAlloMst As String = "ffAlloMst.dat"
    Public Const fAstD_ As String = "AstD"
    Public Const f_dat As String = ".dat"
    ''' <summary>
    ''' These saved-file names are used only when the grid readers get pi = 1; otherwise the private
    ''' master names above are read from folfm.
    ''' </summary>
    Public Const ffFleetDat As String = "ffFleetD.dat"
    Public Const ffAlloDat As String = "ffAlloD.dat"
    ''' <summary>
    ''' This is the row width of the allocation grid: file line n lands in rAlloD(n \ AssDMax, n Mod
    ''' AssDMax).
    ''' </summary>
    Public Const AssDMax As Integer = 10

    Public Sub ReadffAlloD(pi As Integer, ByRef rAlloD As fAllocateData(,))
        Dim d As String = ffAlloMst
        Dim e As String = folfm
        If pi = 1 Then
            d = ffAlloDat : e = folSaveD
            ' If the check returns False, nothing is read and SaveffiAlloD runs instead, so rAlloD
            ' keeps whatever it held before the call.
            If FileUmuChk_Nai_Create(e & "/" & d) = False Then
                SaveffiAlloD()
                Exit Sub
            End If
        End If
        Dim sr As New System.IO.StreamReader(e & "/" & d, System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
        ' Every cell and every entry in its Dat array is reset before parsing, so cells with no
        ' line in the file end up in their initialized state.
        For i As Integer = 0 To UBound(rAlloD, 1)
            For j As Integer = 0 To UBound(rAlloD, 2)
                rAlloD(i, j).Initialize()
                For k As Integer = 0 To UBound(rAlloD(i, j).Dat)
                    rAlloD(i, j).Dat(k).D_RDat.initialize()
                Next
            Next
        Next
        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop
        Dim n As Integer = 0
        For Each line As String In s_Arr
            Dim fC As Integer = 0
            Dim FU(), FUu As String
            FU = line.Split(","c)
            Dim FUid0 As Integer = Int(n \ m_Data.AssDMax)
            Dim FUid1 As Integer = n Mod m_Data.AssDMax
            ' A single line holds five consecutive Dat records. Fields are taken in the order
            ' written below, so the file's column order must match this sequence exactly.
            For i As Integer = 0 To 4
                With rAlloD(FUid0, FUid1).Dat(i)
                    .FID = CInt(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Now.x = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Now.y = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Ang = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Midd.x = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Midd.y = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Last.x = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.Last.y = CSng(FU(fC)) : sKa(fC, 1)
                    .oVec.Vec.LAng = CSng(FU(fC)) : sKa(fC, 1)

                End With

            Next
            n += 1
        Next
        sr.Close()

    End Sub

    Public Sub ReadffFleetD(pi As Integer, ByRef rffFD As fFleetData(,))

        Dim d As String = ffFleetMst
        Dim e As String = folfm
        If pi = 1 Then
            d = ffFleetDat : e = folSaveD
            ' This returns without a save fallback, unlike ReadffAlloD, so rffFD is left
            ' untouched.
            If FileUmuChk_Nai_Create(e & "/" & d) = False Then Exit Sub
        End If


        Dim sr As New System.IO.StreamReader(e & "/" & d, System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        Dim n As Integer = 0
        For Each line As String In s_Arr

            Dim fC As Integer = 0
            Dim FU(), FUu As String

            FU = line.Split(","c)

            Dim FUid0 As Integer = Int(n \ 18)
            Dim FUid1 As Integer = n Mod 18


            ' Unlike the allocation reader, the cells are not cleared first. Only the UD entries
            ' of the rows present in the file are initialized, so cells beyond the file keep their
            ' earlier contents.
            With rffFD(FUid0, FUid1)
                ' The six AUID strings come first on the line, followed by ten UD records read in
                ' the order below.
                For k As Integer = 0 To 5
                    .AUID(k) = CStr(FU(fC)) : sKa(fC, 1)
                Next
                For i As Integer = 0 To 9
                    With .UD(i)
                        .Initialize()
                        .B_AtcNo = CInt(FU(fC)) : sKa(fC, 1)
                        .B_SID = CInt(FU(fC)) : sKa(fC, 1)
                        m_Common.Chk_SID_NannaraNext(.B_SID)
                        .D_Ships(0) = CLng(FU(fC)) : sKa(fC, 1)
                        .oVec.Vec.relPos.x = CSng(FU(fC)) : sKa(fC, 1)
                        .oVec.Vec.relPos.y = CSng(FU(fC)) : sKa(fC, 1)
                    End With
                Next

            End With

            n += 1
        Next

        sr.Close()

    End Sub

    Public Sub ReadAssDataG()
        AssDat.Clear()
        ' If the check returns False, the master list AssMst is used instead, so ReadAssMstG must
        ' already have run.
        If FileUmuChk_Nai_Create("SaveD/AssA.dat") = True Then
            Dim CAssDat As New System.IO.StreamReader("SaveD/AssA.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
            Do While CAssDat.Peek() > -1
                AssDat.Add(CAssDat.ReadLine())
            Loop
            CAssDat.Close()
        Else
            AssDat = AssMst
            SavetoAssData()
        End If

    End Sub
    Public Sub ReadAlloDataG()
        AlloDat.Clear()
        Dim sr
        If FileUmuChk_Nai_Create("SaveD/AlloA.dat") = True Then
            sr = New System.IO.StreamReader("SaveD/AlloA.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

            Do While sr.Peek() > -1
                AlloDat.Add(sr.ReadLine())
            Loop
            sr.Close()
        Else


            ' When the saved file is absent, the master is read here directly from fm/AlloMst.dat,
            ' so this routine does not depend on a separate master loader.
            Dim tCnt As Integer
            tCnt = 0
            AlloMst.Clear()
            sr = New System.IO.StreamReader("fm/AlloMst.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

            Do While sr.Peek() > -1
                AlloMst.Add(sr.ReadLine())
            Loop
            AlloDat = AlloMst
            SavetoAlloData()
            sr.Close()

        End If

    End Sub

    Public Sub ReadAssMstG()
        AssMst.Clear()
        Dim sr As New System.IO.StreamReader("fm/AssMst.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

        Do While sr.Peek() > -1
            AssMst.Add(sr.ReadLine())
        Loop

        sr.Close()

    End Sub

    ''' <summary>
    ''' The file name is "AstD", then RetStr0 of the stage index, then ".dat", and it is read from
    ''' the fm folder.
    ''' </summary>
    Public Sub ReadAstD_Bef(pStageI As Integer)
        Dim f As String = fAstD_ & RetStr0(pStageI, 2) & f_dat
        ReadAstData(f)
    End Sub

    Public Sub ReadAstData(pLoadfName As String)

        ReadAstData_Aft("fm/" & pLoadfName)

    End Sub

    Public Sub ReadAstData_Aft(pLoadAllfName As String)
        FileUmuChk_Nai_Create(pLoadAllfName)
        Dim sr As New System.IO.StreamReader(pLoadAllfName, System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
        ' Before parsing, the array is reset to a single entry with oID and GID set to -1. An
        ' empty file therefore leaves exactly this placeholder entry.
        ReDim AstD(0)
        AstD(0).oID = -1
        AstD(0).GID = -1
        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        Dim n As Integer = 0
        For Each line As String In s_Arr
            Dim fC As Integer = 0
            Dim AD(), ADu As String

            ' The array grows by one entry for each line. Every entry read from the file gets oID
            ' = 1, which distinguishes it from the placeholder.
            ReDim Preserve AstD(n)
            AD = line.Split(","c)

            With AstD(n)
                .oID = 1
                .GID = CInt(AD(fC)) : sKa(fC, 1)
                .Vec.Now.x = CSng(AD(fC)) : sKa(fC, 1)
                .Vec.Now.y = CSng(AD(fC)) : sKa(fC, 1)
                .Vec.r = CSng(AD(fC)) : sKa(fC, 1)
                .Vec.d.x = CSng(AD(fC)) : sKa(fC, 1)
                .Vec.d.y = CSng(AD(fC)) : sKa(fC, 1)
                ' Gr is set to zero only for groups 0 and 1.
                If .GID = 0 Then .Vec.Gr = 0.0F
                If .GID = 1 Then .Vec.Gr = 0.0F
                ' Mass and grby are copied from the eAstM entry indexed by GID, so every GID in
                ' the file must be a valid index into eAstM.
                .Vec.Mass = m_l_mapEdit.eAstM(.GID).Mass
                .Vec.grby = m_l_mapEdit.eAstM(.GID).grby
            End With


            n += 1
        Next

        sr.Close()
    End Sub

    Public Sub ReadMsgData()
        Dim sr As New System.IO.StreamReader("fm/msg1.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        ' Because n starts at -1 and advances only on comma lines, the first line must contain a
        ' comma, or msgB(-1) would be referenced.
        Dim n As Integer = -1
        For Each line As String In s_Arr
            Dim tmpT As String = ""
            Dim MSG(), MSGu() As String

            Dim fC As Integer = 0
            MSG = line.Split(","c)
            ' Reading stops at the first line whose first field is empty, such as a blank line.
            ' Anything after it is ignored.
            If MSG(0) = "" Then Exit For
            If InStr(line, ",") > 0 Then
                sKa(n, 1)
                ReDim Preserve msgB(n)
                ReDim Preserve MsArr(n)
                msgB(n).ID = MSG(fC)
                ' Storing the original index lets MsArr be sorted by ID afterwards while each
                ' entry still points to its msgB slot.
                MsArr(n).n = n
                MsArr(n).Value = msgB(n).ID
                sKa(fC, 1)
            Else
                tmpT = NL(1)
            End If
            MSGu = MSG(fC).Split(" "c)
            sKa(fC, 1)
            ' tmpT is cleared here, so the line break set in the Else branch is discarded. The
            ' text is rebuilt from the space-separated words, each followed by NL(1).
            tmpT = ""
            For l As Integer = 0 To UBound(MSGu)
                stKa(tmpT, MSGu(l) & NL(1))
            Next

            stKa(msgB(n).text, tmpT)
        Next
        RndQuickSort(MsArr, LBound(MsArr), UBound(MsArr), True)

        sr.Close()
    End Sub

    ''' <summary>
    ''' Lines with fewer than pI + 1 fields raise an index error when AD(pI) is read.
    ''' </summary>
    Public Sub ArraySet(pArr As ArrayList, pLineD As ArrayList, Optional pI As Integer = 0)
        For Each line As String In pLineD
            Dim AD() As String
            AD = line.Split(","c)
            pArr.Add(AD(pI))
        Next
    End Sub

    Public Sub ReadtutoRenzokumsg(pID As String)
        Dim sr As New System.IO.StreamReader("fm/Tuto.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        Dim b As Boolean = False
        Dim n As Integer = -1

        ' ReDim to -1 creates an empty array, so MsgTuL stays empty when pID is never found.
        ReDim MsgTuL(n)
        For Each line As String In s_Arr
            Dim tmpT As String = ""
            Dim MSG(), MSGu() As String

            Dim fC As Integer = 0
            MSG = line.Split(","c)
            If MSG(0) = "" Then Exit For
            ' The block starts at the line whose first field equals pID. It ends at the first
            ' later comma line whose comma is past position 2 and whose first field differs.
            If MSG(fC) = pID Then
                b = True
            ElseIf MSG(fC) <> pID And InStr(line, ",") > 2 Then
                ' A comma at position 2 means a one-character first field, such as "a,img,text".
                ' Such lines do not end the block and are added as new entries.
                If b = True Then GoTo LB
            End If
            If b = True And InStr(line, ",") > 0 Then
                sKa(n, 1)
                ReDim Preserve MsgTuL(n)
                MsgTuL(n).mID = MSG(fC)
                sKa(fC, 1)
                MsgTuL(n).GazoFile = MSG(fC)
                sKa(fC, 1)
            Else
                tmpT = NL(1)
            End If
            ' A header line contributes its third field, and a continuation line contributes NL(1)
            ' followed by the whole line, since it has no comma.
            If b = True Then stKa(MsgTuL(n).mStr, tmpT & MSG(fC))
        Next
LB:
        sr.Close()
    End Sub
    Public Sub ReadHelpmsg()
        Dim sr As New System.IO.StreamReader("fm/hlp.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))
        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        Dim n As Integer = -1
        For Each line As String In s_Arr
            Dim tmpT As String = ""
            Dim MSG(), MSGu() As String

            Dim fC As Integer = 0
            MSG = line.Split(","c)
            If MSG(0) = "" Then Exit For
            ' Help entries work like messages, but the text is not split into words: each
            ' continuation line is appended as NL(1) plus the whole line.
            If InStr(line, ",") > 0 Then
                sKa(n, 1)
                ReDim Preserve Help(n)
                ReDim Preserve HsArr(n)
                Help(n).ID = MSG(fC)
                HsArr(n).n = n
                HsArr(n).Value = Help(n).ID
                sKa(fC, 1)
            Else
                tmpT = NL(1)
            End If
            stKa(Help(n).text, tmpT & MSG(fC))

        Next
        ' HsArr keeps the original index n, so after sorting by ID each entry still points to its
        ' Help slot.
        RndQuickSort(HsArr, LBound(HsArr), UBound(HsArr), True)

        sr.Close()
    End Sub
    Sub ReadmuMst()
        Dim sr As New System.IO.StreamReader("fm/muMst.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop

        Dim n As Integer = 0
        For Each line As String In s_Arr
            Dim MS(), MSu() As String

            Dim fC As Integer = 0
            ' Each line becomes one entry holding a category, a UID and a name. An empty file
            ' leaves muMst unchanged, because no ReDim takes place.
            ReDim Preserve muMst(n)
            MS = line.Split(","c)
            With muMst(n)
                .muCate = CInt(MS(fC)) : sKa(fC, 1)
                .muUID = CStr(MS(fC)) : sKa(fC, 1)
                .muName = CStr(MS(fC)) : sKa(fC, 1)
            End With
            n += 1
        Next

        sr.Close()
    End Sub
    Public Function Readst2Mst(pStID As Integer) As String
        Dim sr As New System.IO.StreamReader("fm/st2Mst.dat", System.Text.Encoding.GetEncoding(m_Data.EnSh_Jis))

        Dim s_Arr As New ArrayList
        Do While sr.Peek() > -1
            s_Arr.Add(sr.ReadLine())
        Loop
        Dim tmpT As String = ""
        ' ct counts comma lines from zero, so pStID = 0 selects the first entry. If no entry
        ' matches, an empty string is returned.
        Dim ct As Integer = -1
        For Each line As String In s_Arr
            Dim MS(), MSu() As String

            Dim fC As Integer = 0
            If InStr(line, ",") > 0 Then
                sKa(ct, 1)
                If ct = pStID Then

                    MS = line.Split(","c)
                    sKa(fC, 1)
                    stKa(tmpT, MS(fC))

                End If
            End If
            ' Comma-free lines that follow the selected entry, where fC is still 0, are appended
            ' whole. The next comma line increments ct past pStID and ends the match.
            If ct = pStID And fC < 1 Then
                MS = line.Split(","c)
                stKa(tmpT, MS(fC))
            End If
        Next
        Dim tmpT2 As String
        ' In the stored text, a full-width semicolon marks a line break, and each one is replaced
        ' with NL(1).
        tmpT2 = tmpT.Replace("；", NL(1))
        Readst2Mst = tmpT2

        sr.Close()
    End Function
End Module
