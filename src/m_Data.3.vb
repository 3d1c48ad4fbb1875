' Loads game data from comma-separated Shift-JIS text files into arrays of records. Master files
' under fm hold the base admiral and ship rows, and files under SaveD lay saved state over them.
' ReadADat finds its targets in AMst through rAUIDtoAi, and ReadSDat writes into SMst1 by
' position, so the masters must be loaded first. Each reader pulls every line into a list before
' walking it, one field per column in a fixed order.
Partial Module m_Data
    Public Const EnSh_Jis As String = "shift_jis"


    Public Const folfm As String = "fm"
    Public Const folSaveD As String = "SaveD"
    Public Const fAmst As String = "AMst.dat"
    Public Const fNAMst As String = "NAMst.dat"
    ''' <summary>
    ''' Fills pAMst from index pStartN onward. With pStartN = 0 it reads fm/AMst.dat, resets both
    ''' operator counts and finally sets pStartN to the number of records loaded. With a non-zero
    ''' pStartN it appends SaveD/NAMst.dat after them and leaves pStartN unchanged. For example, 40
    ''' master rows give pStartN = 40, so the first added admiral lands at index 40.
    ''' </summary>
    Public Sub ReadAMst(ByRef pAMst() As AdmiralMst, ByRef pStartN As Long)
        Dim Folder As String
        Dim fl As String
        Dim pass As String
        Dim ln As String
        Dim str() As String
        Dim sCnt As Integer
        Dim sk As Integer
        Dim ha As Integer
        Dim Head As Integer

        Folder = folfm
        fl = fAmst
        If pStartN <> 0 Then
            Folder = folSaveD
            fl = fNAMst
        Else
            OpeCnt(0) = 0
            OpeCnt(1) = 0
        End If
        ' A missing file is created and the sub returns without touching pAMst or pStartN.
        If FileUmuChk_Nai_Create(Folder & "/" & fl) = False Then Exit Sub
        Dim Rfile As New System.IO.StreamReader(Folder & "/" & fl,
        System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim Listcsv As New ArrayList()
        Do While Rfile.Peek() > -1
            Listcsv.Add(Rfile.ReadLine())
        Loop

        pass = ""
        ' Operator indexes continue after those already recorded, so a second call appends to
        ' OpeAi instead of overwriting the first file's entries.
        sCnt = OpeCnt(0) + OpeCnt(1)
        sk = pStartN
        For Each ln In Listcsv
            str = ln.Split(",")
            ' A line with an empty first column ends the read; any lines after it are ignored.
            If str(0) = "" Then Exit For
            ReDim Preserve pAMst(sk)
            With pAMst(sk)
                .Initialize()
                For ha = 0 To UBound(.iconD)
                    .iconD(ha).initiaalize()
                Next
                ha = 0
                ' Columns are taken in the order of these assignments, each read followed by
                ' sKa(ha, 1), so this sequence must match the file's column layout.
                .A_UniID = str(ha) : sKa(ha, 1)
                .B_CanDo = str(ha) : sKa(ha, 1)
                .A_Side = str(ha) : sKa(ha, 1)
                .A_GetArea = str(ha) : sKa(ha, 1)
                .A_Name(0) = str(ha) : sKa(ha, 1)
                .A_Name(1) = str(ha) : sKa(ha, 1)
                .B_RankID(0) = str(ha) : sKa(ha, 1)
                ' Rank 16, and rank 1 on side 1, are redrawn with rRndCI(15, 0) until the result
                ' is neither, so a master value of 16 never survives loading.
                Do
                    If .B_RankID(0) = 16 Then
                        .B_RankID(0) = rRndCI(15, 0)
                    ElseIf .B_RankID(0) = 1 And .A_Side = 1 Then
                        .B_RankID(0) = rRndCI(15, 0)
                    Else
                        Exit Do
                    End If
                Loop
                ' Both rank slots start equal; ReadADat later replaces only slot 1, and C_Credit
                ' follows the same pattern.
                .B_RankID(1) = .B_RankID(0)
                ' Only sides up to 1 get a starting credit, taken from the rank's B_Raise entry
                ' for that side; other sides keep what Initialize left.
                If .A_Side <= 1 Then
                    .C_Credit(0) = CInt(RMst(.B_RankID(0)).B_Raise(.A_Side))
                    .C_Credit(1) = .C_Credit(0)
                End If
                .B_Com(0) = str(ha) : sKa(ha, 1)
                .B_Man(0) = str(ha) : sKa(ha, 1)
                .B_Int(0) = str(ha) : sKa(ha, 1)
                .B_Mob(0) = str(ha) : sKa(ha, 1)
                .B_Att(0) = str(ha) : sKa(ha, 1)
                .B_Def(0) = str(ha) : sKa(ha, 1)
                .C_Atb = str(ha) : sKa(ha, 1)
                .C_Gender = str(ha) : sKa(ha, 1)
                .D_GrowN = str(ha) : sKa(ha, 1)
                .D_IcEqN(0) = str(ha) : sKa(ha, 1)
                .D_IcEqN(1) = str(ha) : sKa(ha, 1)
                For Head = 0 To UBound(.D_SSkill)
                    .D_SSkill(Head) = str(ha) : sKa(ha, 1)
                Next
                .C_FaceFile = str(ha) : sKa(ha, 1)
                ' The face image is looked for under Face, then SaveFace; if neither exists the
                ' name is rebuilt from the side, the last character of the unique ID through
                ' RetStr0 with 3, and Ff_Ext.
                pass = "Face/" & .C_FaceFile
                If FileUmuChk(pass) = False Then
                    pass = "SaveFace/" & .C_FaceFile
                    If FileUmuChk(pass) = False Then
                        .C_FaceFile = .A_Side & RetStr0(Right(.A_UniID, 1), 3) & Ff_Ext
                    End If
                End If
                .C_GetCnt = Val(str(ha)) : sKa(ha, 1)
                .C_GetPer = Val(str(ha)) : sKa(ha, 1)
                .C_History = str(ha) : sKa(ha, 1)
                ' The admiral's array index is stored in OpeAi at position sCnt, then sKa is
                ' applied to that side's count and to sCnt.
                If .A_GetArea = "オペレーター" Then
                    ReDim Preserve OpeAi(sCnt)
                    OpeAi(sCnt) = sk
                    sKa(OpeCnt(.A_Side), 1)
                    sKa(sCnt, 1)
                End If
                sk += 1
            End With
        Next
        If pStartN = 0 Then
            pStartN = sk
        End If

        Rfile.Close()
    End Sub

    Public Function Get_Raise(ByVal pRI As Integer, ByVal pSide As Integer) As Integer

    End Function


    ''' <summary>
    ''' Returns whether the file existed. A missing file is created and SaveCoTxt is called, and the
    ''' False result makes callers skip parsing the new file.
    ''' </summary>
    Public Function FileUmuChk_Nai_Create(ByVal pPath As String) As Boolean
        FileUmuChk_Nai_Create = FileUmuChk(pPath)
        If FileUmuChk_Nai_Create = False Then
            CreateFile(pPath)
            SaveCoTxt()
        End If
    End Function

    Public Function FileUmuChk(ByVal pPath As String) As Boolean
        'ファイルがあるか調べる
        FileUmuChk = System.IO.File.Exists(pPath)
    End Function

    ''' <summary>
    ''' Overlays saved admiral state from SaveD/ADat.dat onto AMst. The first column's unique ID is
    ''' turned into an index by rAUIDtoAi, and a line giving -1 is skipped whole. Slot 1 of rank and
    ''' credit is replaced while the master's slot 0 stays as loaded.
    ''' </summary>
    Public Sub ReadADat()
        Dim fl As String
        Dim pass As String
        Dim ln As String
        Dim str() As String

        Dim Ai As Long
        Dim sk As Integer
        Dim ha As Integer
        Dim Hi As Integer
        Dim Head As Integer
        If FileUmuChk_Nai_Create("SaveD/ADat.dat") = False Then Exit Sub
        Dim Rfile As New System.IO.StreamReader("SaveD/ADat.dat",
        System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim Listcsv As New ArrayList()
        Do While Rfile.Peek() > -1
            Listcsv.Add(Rfile.ReadLine())
        Loop

        sk = 0
        For Each ln In Listcsv
            str = ln.Split(",")
            If str(0) = "" Then Exit For
            ' Set for every non-empty line, even when its admiral is not found.
            SyokikaFlg = 1
            ha = 0
            Ai = rAUIDtoAi(str(ha)) : sKa(ha, 1)
            If Ai > -1 Then
                With AMst(Ai)
                    .B_CanDo = str(ha) : sKa(ha, 1)
                    .B_UseCnt = str(ha) : sKa(ha, 1)
                    .ChkVar = str(ha) : sKa(ha, 1)
                    .ChkDig = str(ha) : sKa(ha, 1)
                    .B_RankID(1) = str(ha) : sKa(ha, 1)
                    .C_Credit(1) = str(ha) : sKa(ha, 1)
                    .D_GrowN = str(ha) : sKa(ha, 1)
                    ' Loop bounds come from the arrays already in AMst(Ai), so how many columns a
                    ' line needs depends on how those arrays were sized.
                    For Hi = LBound(.D_GMEq) To UBound(.D_GMEq)
                        .D_GMEq(Hi) = str(ha) : sKa(ha, 1)
                    Next
                    For Hi = 0 To UBound(.D_IcEqN)
                        .D_IcEqN(Hi) = str(ha) : sKa(ha, 1)
                    Next
                    For Hi = 0 To UBound(.D_SSkill)
                        .D_SSkill(Hi) = str(ha) : sKa(ha, 1)
                    Next
                    For Hi = LBound(.iconD) To UBound(.iconD)
                        With .iconD(Hi)
                            For Head = LBound(.IcUID) To UBound(.IcUID)
                                .IcUID(Head) = str(ha) : sKa(ha, 1)
                            Next
                        End With
                    Next
                    ' A file saved before the attribute was written keeps the master's.
                    If ha <= UBound(str) Then .C_Atb = str(ha)
                End With
            End If
        Next
        Rfile.Close()

    End Sub

    ''' <summary>
    ''' Reads fm/SMst.dat into a grid of six entries per row: record sk goes to (sk \ 6, sk Mod 6),
    ''' so sk = 13 lands at (2, 1). Unlike the other readers it has no existence check and no stop
    ''' on an empty first column, and the caller's array needs six columns and enough rows for every
    ''' line.
    ''' </summary>
    Public Sub ReadShipMst1(ByRef pSMst1(,) As ShipMst1)
        Dim fl As String
        Dim pass As String
        Dim ln As String
        Dim str() As String

        Dim sk As Integer
        Dim ha As Integer
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        Dim Rfile As New System.IO.StreamReader("fm/SMst.dat",
        System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim Listcsv As New ArrayList()
        Do While Rfile.Peek() > -1
            Listcsv.Add(Rfile.ReadLine())
        Loop
        sk = 0
        For Each ln In Listcsv
            ha = 0
            x = sk \ 6
            y = sk Mod 6
            pSMst1(x, y).Initialize()
            str = ln.Split(",")
            With pSMst1(x, y)
                .A_ID = str(ha) : sKa(ha, 1)
                .B_CanDo = str(ha) : sKa(ha, 1)
                .A_Side = str(ha) : sKa(ha, 1)
                .A_Name = str(ha) : sKa(ha, 1)
                .C_Fleet(0) = str(ha) : sKa(ha, 1)
                .C_Cost(0) = str(ha) : sKa(ha, 1)
                .C_Crew(0) = str(ha) : sKa(ha, 1)
                .C_AtSp(0) = str(ha) : sKa(ha, 1)
                .C_Gene(0) = str(ha) : sKa(ha, 1)
                .C_Gyrate(0) = str(ha) : sKa(ha, 1)
                .C_RangeL(0) = str(ha) : sKa(ha, 1)
                .C_RangeS(0) = str(ha) : sKa(ha, 1)
                .C_Armor(0) = str(ha) : sKa(ha, 1)
                ' Three Range entries, each taking two consecutive columns, RanPer then RanA5.
                For i = 0 To 2
                    .Range(i).RanPer = str(ha) : sKa(ha, 1)
                    .Range(i).RanA5 = str(ha) : sKa(ha, 1)
                Next
                .D_Gene1(0) = str(ha) : sKa(ha, 1)
                .D_Gene2 = str(ha) : sKa(ha, 1)
                .D_Length = str(ha) : sKa(ha, 1)
                .D_Width = str(ha) : sKa(ha, 1)
                .D_Height = str(ha) : sKa(ha, 1)
                .D_Weapon = str(ha) : sKa(ha, 1)
                .D_DFighter = str(ha) : sKa(ha, 1)
                .B_MID = str(ha) : sKa(ha, 1)
                .B_AtID = str(ha) : sKa(ha, 1)
                .C_File = str(ha) : sKa(ha, 1)
                .C_Hoyuu(0) = str(ha) : sKa(ha, 1)
                .C_Hoyuu(1) = str(ha) : sKa(ha, 1)
                .C_Info = str(ha) : sKa(ha, 1)
            End With
            sk += 1
        Next

        Rfile.Close()

    End Sub

    ''' <summary>
    ''' Applies SaveD/SDat.dat to SMst1 by line position with ReadShipMst1's six-per-row mapping,
    ''' not by ID, so lines must follow SMst.dat's order; only B_CanDo and C_Hoyuu(0) change.
    ''' </summary>
    Public Sub ReadSDat()
        Dim fl As String
        Dim pass As String
        Dim ln As String
        Dim str() As String

        Dim sk As Integer
        Dim ha As Integer
        Dim t As Integer
        Dim s As Integer

        If FileUmuChk_Nai_Create("SaveD/SDat.dat") = False Then Exit Sub
        Dim Rfile As New System.IO.StreamReader("SaveD/SDat.dat",
        System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim Listcsv As New ArrayList()
        Do While Rfile.Peek() > -1
            Listcsv.Add(Rfile.ReadLine())
        Loop
        sk = 0
        For Each ln In Listcsv
            str = ln.Split(",")
            If str(0) = "" Then Exit For
            ha = 0
            t = sk \ 6
            s = sk Mod 6
            With SMst1(t, s)
                ' The first column is stepped over without being read.
                sKa(ha, 1)
                .B_CanDo = str(ha) : sKa(ha, 1)
                .C_Hoyuu(0) = str(ha) : sKa(ha, 1)
            End With
            sk += 1
        Next

        Rfile.Close()

    End Sub

End Module
