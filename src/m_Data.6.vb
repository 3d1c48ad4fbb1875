' Loads and saves game configuration and map and fleet tables as comma-separated text in the
' EnSh_Jis encoding. ReadCo resets a GConfig with GC_Initial, then overlays it line by line from
' the master or save file. bufReturn lets missing trailing columns keep their defaults. Readf39_F
' fills the m_frm3_4 position tables, and the Save routines write one record per line, overwriting
' their files under SaveD.
Option Explicit On

Imports privaza.m_Common

Partial Module m_Data
    ''' <summary>
    ''' Master configuration, read by ReadCo with the default flag; fCo is the save copy in
    ''' folSaveD.
    ''' </summary>
    Private Const fCoMst As String = "CoMst.dat"
    Private Const fCo As String = "CoD.dat"

    ''' <summary>
    ''' Gives every field ReadCo may read a known value, so a file that ends early or fails
    ''' mid-parse still leaves usable settings.
    ''' </summary>
    Private Sub GC_Initial(ByRef pGC As GConfig)
        pGC.Initialize()
        pGC.LBInTime = Now
        pGC.LBCnt = 0
        pGC.PCUID = "0"
        pGC.StageFlg = 0 'では無い
        pGC.SelStage = 0 'None
        pGC.A_Yosan = 0
        pGC.A_MEP = 0
        pGC.A_Heiin(0) = 0
        pGC.PassC = ""
        pGC.CurPath = System.Environment.CurrentDirectory
        pGC.MacinName = System.Environment.MachineName
        For i As Integer = 0 To UBound(pGC.f10_Info)
            pGC.f10_Info(i) = True
        Next
        pGC.Help = False
        pGC.LotoGaku = 100
        pGC.st10Clear(0) = 0
        pGC.st10Clear(1) = 0
        pGC.KouAnnai = 0
        pGC.LotTike = 0
        pGC.TimerInterval = 100
        pGC.A_PinVS = 1
        pGC.A_PinCom = 1
    End Sub

    ''' <summary>
    ''' pFlg = 1 reads CoD.dat from folSaveD; any other value reads CoMst.dat from folfm. While the
    ''' lines are buffered, errors are ignored; after that, any conversion or index error jumps to
    ''' L0, keeping the fields parsed so far.
    ''' </summary>
    Public Sub ReadCo(ByRef pGC As GConfig, Optional pFlg As Integer = 0)
        On Error Resume Next

        Dim fld = folfm
        Dim fnam = fCoMst
        If pFlg = 1 Then
            fld = folSaveD
            fnam = fCo
        End If

        If FileUmuChk_Nai_Create(fld & "/" & fnam) = False Then Exit Sub
        Dim sR As New IO.StreamReader(fld & "/" & fnam, System.Text.Encoding.GetEncoding(EnSh_Jis))
        ' An empty file is not parsed: SaveCoTxt runs instead, and pGC is left as it was because
        ' GC_Initial has not run on this path.
        If sR.Peek = -1 Then
            sR.Close()
            SaveCoTxt()
            Exit Sub
        End If

        Dim sBuf As New ArrayList

        While sR.Peek > -1
            sBuf.Add(sR.ReadLine)
        End While
        sR.Close()

        On Error GoTo L0
        ' Defaults are applied only after the file is read; each later line is optional, and a
        ' missing line exits with the remaining fields at their defaults.
        GC_Initial(pGC)

        If sBuf.Count < 1 Then Exit Sub
        Dim sA() As String = sBuf.Item(0).Split(",")
        ' A blank first column becomes now minus one day, stored as text and parsed back by CDate.
        If sA(0) = "" Then
            Dim t As New System.TimeSpan(1, 0, 0, 0)
            sA(0) = Now() - t
        End If

        pGC.LBInTime = CDate(sA(0))
        pGC.LBCnt = sA(1)
        pGC.PCUID = sA(2)
        pGC.StageFlg = sA(3)
        pGC.SelStage = sA(4)
        pGC.A_Yosan = sA(5)
        pGC.A_MEP = sA(6)
        pGC.A_Heiin(0) = sA(7)
        pGC.A_MapInfo = sA(8)

        If sBuf.Count < 2 Then Exit Sub
        sA = sBuf.Item(1).Split(",")
        pGC.PassC = sA(0)
        pGC.CurPath = sA(1)
        ' Columns are taken in file order, with sKa called on iChk after each field: PassC,
        ' CurPath, the f10_Info flags, an optional GTIME that falls back to Now, then the machine
        ' name.
        Dim iChk As Integer = 1
        sKa(iChk, 1)
        For i As Integer = 0 To UBound(pGC.f10_Info)
            pGC.f10_Info(i) = sA(iChk)
            sKa(iChk, 1)
        Next
        pGC.GTIME = Now
        If sA(iChk) <> "" Then
            pGC.GTIME = CDate(sA(iChk))
        End If
        sKa(iChk, 1)
        pGC.MacinName = sA(iChk)
        sKa(iChk, 1)

        If sBuf.Count < 3 Then Exit Sub

        sA = sBuf.Item(2).Split(",")
        iChk = 0

        bufReturn(pGC.A_BattleCnt, sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.A_TettaiCnt, sA, iChk)
        sKa(iChk, 1)
        Dim s As String
        bufReturn(s, sA, iChk)
        sKa(iChk, 1)
        ' The third column holds space-separated values; Initialize2 receives their upper bound,
        ' so "1 0 1" passes 2 and fills tFlg(0) to tFlg(2).
        Dim sA2() As String = s.Split(" ")
        pGC.Initialize2(UBound(sA2))
        For j As Integer = 0 To UBound(sA2)
            pGC.tFlg(j) = sA2(j)
        Next

        If sBuf.Count < 4 Then Exit Sub
        sA = sBuf.Item(3).Split(",")
        iChk = 0
        bufReturn(pGC.Help, sA, iChk)
        sKa(iChk, 1)

        For i As Integer = 0 To UBound(pGC.A_BCnt)
            bufReturn(pGC.A_BCnt(i), sA, iChk)
            sKa(iChk, 1)
        Next
        For i As Integer = 0 To UBound(pGC.A_GBCnt)
            bufReturn(pGC.A_GBCnt(i), sA, iChk)
            sKa(iChk, 1)
        Next
        If sBuf.Count < 5 Then Exit Sub

        sA = sBuf.Item(4).Split(",")
        iChk = 0

        ' A blank column keeps the default of 100 instead of converting an empty string; KouAnnai
        ' and LotTike are guarded the same way.
        If Trim(sA(iChk)) <> "" Then
            bufReturn(pGC.LotoGaku, sA, iChk)
        End If
        sKa(iChk, 1)

        For i As Integer = 0 To UBound(pGC.st10Clear)
            bufReturn(pGC.st10Clear(i), sA, iChk)
            sKa(iChk, 1)
        Next

        If Trim(sA(iChk)) <> "" Then
            bufReturn(pGC.KouAnnai, sA, iChk)
        End If
        sKa(iChk, 1)
        If Trim(sA(iChk)) <> "" Then
            bufReturn(pGC.LotTike, sA, iChk)
        End If
        sKa(iChk, 1)
        If sBuf.Count < 6 Then Exit Sub

        sA = sBuf.Item(5).Split(",")
        iChk = 0

        bufReturn(pGC.TimerInterval, sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.A_PinVS, sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.A_PinCom, sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.BGMflg, sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.SEflg, sA, iChk)
        sKa(iChk, 1)

        If sBuf.Count < 7 Then Exit Sub
        sA = sBuf.Item(6).Split(",")
        iChk = 0

        bufReturn(pGC.muSel(0), sA, iChk)
        sKa(iChk, 1)
        bufReturn(pGC.muSel(1), sA, iChk)
        sKa(iChk, 1)

L0:
    End Sub
    ''' <summary>
    ''' Copies pBuf(pN) into rReturn only when pN is within the array, so a short line leaves the
    ''' target unchanged. ByRef typed arguments get the value converted back to their own type, and
    ''' a failed conversion raises an error.
    ''' </summary>
    Public Sub bufReturn(ByRef rReturn As Object, pBuf() As Object, pN As Integer)
        If pN > UBound(pBuf) Then
            Exit Sub
        End If
        rReturn = pBuf(pN)
    End Sub

    ''' <summary>
    ''' The first line holds an x,y pair for each FlPos entry; line i+1 holds row i of FlP. There is
    ''' no error handler, so too few lines or columns raise an error.
    ''' </summary>
    Public Sub Readf39_F()
        Dim sR As New IO.StreamReader("fm/39_F.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim sBuf As New ArrayList

        While sR.Peek > -1
            sBuf.Add(sR.ReadLine)
        End While

        Dim i As Integer = 0
        Dim n As Integer = 0
        Dim sChk() As String = sBuf.Item(n).Split(",")
        Dim m As Integer = n
        For i = 0 To UBound(m_frm3_4.FlPos)
            m_frm3_4.FlPos(i).x = sChk(m)
            sKa(m, 1)
            m_frm3_4.FlPos(i).y = sChk(m)
            sKa(m, 1)
        Next
        For i = 0 To UBound(m_frm3_4.FlP)
            m = 0
            sChk = sBuf.Item(i + 1).ToString.Split(",")
            For m = 0 To UBound(m_frm3_4.FlP, 2)
                m_frm3_4.FlP(i, m) = sChk(m)
            Next
        Next
        sR.Close()
    End Sub

    ''' <summary>
    ''' One line per (i, j) cell; each Dat entry adds nine comma-separated values, and entries on a
    ''' line are joined by commas.
    ''' </summary>
    Public Sub SaveffiAlloD()
        Dim s As String = ""

        For i = LBound(ffiAlloD) To UBound(ffiAlloD)
            For j = LBound(ffiAlloD, 2) To UBound(ffiAlloD, 2)
                With ffiAlloD(i, j)
                    For i2 = LBound(.Dat) To UBound(.Dat)
                        With .Dat(i2)
                            If i2 > 0 Then stKa(s, ",")
                            stKa(s, .FID)
                            stKa(s, "," & .oVec.Vec.Now.x)
                            stKa(s, "," & .oVec.Vec.Now.y)
                            stKa(s, "," & .oVec.Vec.Ang)
                            stKa(s, "," & .oVec.Vec.Midd.x)
                            stKa(s, "," & .oVec.Vec.Midd.y)
                            stKa(s, "," & .oVec.Vec.Last.x)
                            stKa(s, "," & .oVec.Vec.Last.y)
                            stKa(s, "," & .oVec.Vec.LAng)
                        End With
                    Next
                    stKa(s, NL(1))
                End With
            Next
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/ffAlloD.dat", s, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub

    Public Sub SaveffiFD()
        Dim s As String = ""

        For i = LBound(ffiFD) To UBound(ffiFD)
            For j = LBound(ffiFD, 2) To UBound(ffiFD, 2)
                With ffiFD(i, j)
                    ' Each line has all AUID values, then five fields from each of UD(0) to UD(9),
                    ' and only D_Ships(0).
                    stKa(s, .AUID(0))
                    For k = 1 To UBound(.AUID)
                        stKa(s, "," & .AUID(k))
                    Next
                    For k = 0 To 9
                        With .UD(k)
                            stKa(s, "," & .B_AtcNo)
                            stKa(s, "," & .B_SID)
                            stKa(s, "," & .D_Ships(0))
                            stKa(s, "," & .oVec.Vec.relPos.x)
                            stKa(s, "," & .oVec.Vec.relPos.y)
                        End With
                    Next
                End With
                stKa(s, NL(1))
            Next
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/ffFleetD.dat", s, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Public Sub SavetoAssData()
        Dim s As String = ""

        ' Each AssDat string becomes one line in collection order; SavetoAlloData does the same
        ' for AlloDat.
        For Each rS As String In AssDat
            stKa(s, rS & NL(1))
        Next

        My.Computer.FileSystem.WriteAllText("SaveD/AssA.dat", s, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Public Sub SavetoAlloData()
        Dim s As String = ""

        For Each rS As String In AlloDat
            stKa(s, rS & NL(1))
        Next

        My.Computer.FileSystem.WriteAllText("SaveD/AlloA.dat", s, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub

End Module
