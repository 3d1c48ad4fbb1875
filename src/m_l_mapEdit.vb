''' <summary>
''' Loads and saves map-editor settings and a list of eAstData entries in a shift_jis
''' comma-separated file, and writes ObjVec arrays to AstD files after grouping them by GID.
''' ReadeAstD fills eGC from the first row and eAstM from the following rows. Save_eAstD writes the
''' same columns in the same order, so a saved file reads back into the same values. Save_AstD
''' builds the file name, and Save_AstD_2 reorders the array with AstDNoNarabekae before writing it.
''' lmGetmAng reads eAstM through SelAstI, so the file must be loaded and an entry selected first.
''' </summary>
Module m_l_mapEdit
    Structure MapEditGC
        Dim SelStage As Integer
        Dim DispFl As Boolean '全体表示時、Flが有る場合のみ表示かどうか。
        Dim Situ As Integer

        Dim RenAdd As Boolean 'レアリティの射出
        Dim DispAngSp As Boolean '向き速度を表示するか
        Dim RGra As Boolean '重力範囲を使うか
        Dim RAng As Boolean '基本方位を適用するか
        Dim RSpeed As Boolean '基本速度を適用するか
        Dim DispLine As Boolean '基本方位のラインを表示するか
        Dim LineN As Integer '基本方位の始点角度
    End Structure
    Structure eAstData
        Dim ID As Integer
        Dim Name As String
        Dim vect As m_3DMapJikken.vXyz
        Dim Mass As Long
        Dim grby As Single
    End Structure
    Public eby As Single
    Public eGC As MapEditGC
    ''' <summary>
    ''' The default of -1 selects no entry. lmGetmAng indexes eAstM with this value whenever
    ''' eGC.RAng is True.
    ''' </summary>
    Public SelAstI As Integer = -1  '出撃できない座標を記録する場合のArrayIndexを記録するDim
    Public lmAstD() As m_Common.ObjVec
#Region "外部ファイルの読み込みなど"
    Const feAst As String = "eAst.dat"
    Const fmFold As String = folfm & "/"
    Public eAstM() As eAstData
    ''' <summary>
    ''' Fills the label with debug text: the name, pDrP(0).Flg, the raw position of pDrP(1), that
    ''' position multiplied by eby and rounded to whole numbers, and SelAstI. pDrP needs at least
    ''' two elements.
    ''' </summary>
    Public Sub TesDispTest(ByVal pDrP() As m_Common.cDrug, ByVal pLabel As Label, Optional ByVal pName As String = "")
        Dim fstr As String = ""

        With pDrP(1)
            m_Utility.stKa(fstr, pName & NL(1))
            m_Utility.stKa(fstr, pDrP(0).Flg & NL(1))
            m_Utility.stKa(fstr, .Pos.x & " " & .Pos.y & NL(1))
            m_Utility.stKa(fstr, m_Utility.fRound(.Pos.x * eby, 0) & " " & m_Utility.fRound(.Pos.y * eby, 0) & NL(1))
            m_Utility.stKa(fstr, SelAstI & NL(1))
        End With
        pLabel.Text = fstr
    End Sub
    Public Sub ReadeAstD()
        Dim KKey As String
        '読み込みよう、書き込み用ではない。読み書きが統一されたFileとして。
        Dim rader As New System.IO.StreamReader(fmFold & feAst,
            System.Text.Encoding.GetEncoding("shift_jis"))

        ' CSVの内容をすべて読み込む
        Dim ALi As New ArrayList
        Do While rader.Peek() > -1
            ' 一行読み込む
            ALi.Add(rader.ReadLine)
        Loop
        rader.Close()
        Dim ArrSp() As String
        Dim i As Integer = 0 'Fileを行単位で捉えたIndexで、これは結構便利。
        For Each KKey In ALi
            ArrSp = KKey.Split(New [Char]() {","c})

            ' Reading stops at the first line whose first column is empty, so a blank line ends
            ' the data and any later lines are ignored.
            If ArrSp(0) = "" Then Exit For
            Dim j As Integer = 0
            ' Row 0 holds the settings in the column order Save_eAstD writes. The Boolean columns
            ' are converted implicitly from text, so they expect values such as "True" or "False".
            If i = 0 Then
                eGC.SelStage = ArrSp(j) : sKa(j, 1)
                eGC.DispFl = ArrSp(j) : sKa(j, 1)
                eGC.Situ = ArrSp(j) : sKa(j, 1)

                eGC.RenAdd = ArrSp(j) : sKa(j, 1)
                eGC.DispAngSp = ArrSp(j) : sKa(j, 1)
                eGC.RGra = ArrSp(j) : sKa(j, 1)
                eGC.RAng = ArrSp(j) : sKa(j, 1)
                eGC.RSpeed = ArrSp(j) : sKa(j, 1)
                eGC.DispLine = ArrSp(j) : sKa(j, 1)
                eGC.LineN = ArrSp(j) : sKa(j, 1)
            Else
                ' The array is resized to one slot per data row as each row is read. If the file
                ' has only the settings row, eAstM keeps whatever it held before.
                ReDim Preserve eAstM(i - 1)
                With eAstM(i - 1)
                    .ID = ArrSp(j) : sKa(j, 1)
                    .Name = ArrSp(j) : sKa(j, 1)
                    .vect.x = ArrSp(j) : sKa(j, 1)
                    .vect.y = ArrSp(j) : sKa(j, 1)
                    .Mass = ArrSp(j) : sKa(j, 1)
                    .grby = ArrSp(j) : sKa(j, 1)
                End With
            End If
            i += 1
        Next
    End Sub
#Region "WriteFile"
    Public Sub Copy_AstDtolmAstD(ByVal pmArr() As m_Common.ObjVec, ByRef psArr() As m_Common.ObjVec)
        ' Only the array reference is assigned, so both names then refer to the same array and a
        ' change through one shows through the other.
        psArr = pmArr
    End Sub
    Public Sub Save_AstD(ByVal pI As String, ByVal pArr() As m_Common.ObjVec)
        Dim fName = fmFold & "AstD" & RetStr0(pI, 2) & ".dat"
        Save_AstD_2(fName, pArr)
    End Sub
    ''' <summary>
    ''' The front pass moves GID 0 entries to the start and GID 12 entries after them. i2 is the
    ''' write cursor and is not reset between keys. For GIDs [4,0,5,7], the front pass gives
    ''' [0,4,5,7].
    ''' </summary>
    Public Sub AstDNoNarabekae(ByRef pArr() As m_Common.ObjVec)
        Dim si As Long = 0
        Dim i2 As Long = 0
        Dim Ks() As Object = {0, 12}
        For I As Integer = 0 To UBound(Ks)
            si = 0
            For Each Unt In pArr
                If Unt.GID = Ks(I) Then
                    Dim tmpVe = pArr(i2)
                    pArr(i2) = pArr(si)
                    pArr(si) = tmpVe
                    sKa(i2, 1)
                End If
                sKa(si, 1)
            Next
        Next
        ' The back pass moves GID 4 entries to the end and GID 5 entries just before them. i2
        ' starts at the last index and moves downward. Continuing the example, [0,4,5,7] becomes
        ' [0,7,5,4].
        Dim Ki() As Object = {4, 5}
        i2 = UBound(pArr)
        For I As Integer = 0 To UBound(Ki)
            si = 0
            For Each Unt In pArr
                If i2 < si Then Exit For
                If Unt.GID = Ki(I) Then
                    ' This skips back past entries that already have the current key, so they are
                    ' not swapped away.
                    Do While i2 > si AndAlso pArr(i2).GID = Ki(I)
                        sKa(i2, -1)
                    Loop
                    Dim tmpVe = pArr(i2)
                    pArr(i2) = pArr(si)
                    pArr(si) = tmpVe
                    sKa(i2, -1)
                End If
                sKa(si, 1)
            Next
        Next
    End Sub
    Public Sub Save_AstD_2(ByVal pFName As String, ByVal pArr() As m_Common.ObjVec)
        ' The swaps happen inside the caller's array, so the array given to Save_AstD is left
        ' reordered.
        AstDNoNarabekae(pArr)
        Dim fstr As String = ""
        For I As Integer = 0 To UBound(pArr)
            With pArr(I)
                ' Entries with GID -1 or lower are left out of the file. reCount treats only GID
                ' -1 as empty.
                If .GID > -1 Then
                    stKa(fstr, .GID)
                    stKa(fstr, "," & .Vec.Now.x)
                    stKa(fstr, "," & .Vec.Now.y)
                    stKa(fstr, "," & .Vec.r)
                    stKa(fstr, "," & .Vec.d.x)
                    stKa(fstr, "," & .Vec.d.y)

                    stKa(fstr, NL(1))
                End If
            End With
        Next
        My.Computer.FileSystem.WriteAllText(pFName, fstr, False, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub
    Public Sub Save_eAstD()
        Dim fstr As String = ""
        With eGC
            stKa(fstr, .SelStage)
            stKa(fstr, "," & .DispFl)
            stKa(fstr, "," & .Situ)
            stKa(fstr, "," & .RenAdd)
            stKa(fstr, "," & .DispAngSp)
            stKa(fstr, "," & .RGra)
            stKa(fstr, "," & .RAng)
            stKa(fstr, "," & .RSpeed)
            stKa(fstr, "," & .DispLine)
            stKa(fstr, "," & .LineN)
            stKa(fstr, NL(1))
        End With
        ' When eAstM is Nothing, the upper bound is -1, so only the settings line is written.
        For I As Integer = 0 To If(eAstM Is Nothing, -1, UBound(eAstM))
            With eAstM(I)
                stKa(fstr, .ID)
                stKa(fstr, "," & .Name)
                stKa(fstr, "," & .vect.x)
                stKa(fstr, "," & .vect.y)
                stKa(fstr, "," & .Mass)
                stKa(fstr, "," & .grby)
                stKa(fstr, NL(1))
            End With
        Next
        My.Computer.FileSystem.WriteAllText(fmFold & feAst, fstr, False, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub
#End Region
#End Region
#Region "LevelMap"
    Public Function lmGetSpeed(ByVal pPos As m_3DMapJikken.vXyz) As m_3DMapJikken.vXyz
        Dim ps As m_3DMapJikken.vXyz = pPos
        If eGC.RAng = True Then
        End If
        Return ps
    End Function
    Public Function lmGetmAng(ByVal pPos As m_3DMapJikken.vXyz) As m_3DMapJikken.vXyz
        Dim pos2 As m_3DMapJikken.vXyz = pPos
        If eGC.RAng = True Then

            Dim tmr As Single
            With eAstM(SelAstI).vect
                ' This is the length of the selected vector; for example, (3,4) gives 5. It is
                ' passed to fJoPos together with an angle from rRndCI(360, 0), and the input
                ' position is not used.
                tmr = Math.Sqrt(Math.Pow(.x, 2) + Math.Pow(.y, 2))
            End With
            pos2 = m_Common.fJoPos(Dxy(rRndCI(360, 0)), tmr)
        End If
        Return pos2
    End Function
    Public Function reCount(ByVal pArr() As m_Common.ObjVec) As Long
        Dim RC As Long = 0
        For Each U In pArr
            ' The result counts every entry whose GID is not -1.
            If U.GID <> -1 Then sKa(RC, 1)
        Next
        Return RC
    End Function
#End Region
    Sub fiUD_Initialize()
        For I As Integer = 0 To UBound(fiUD)
            For J As Integer = 0 To UBound(fiUD, 2)
                For K As Integer = 0 To UBound(fiUD, 3)
                    ' Initialize runs first so that the index fields set below are not reset. Each
                    ' element then records its own position in fiUD.
                    fiUD(I, J, K).Initialize()
                    With fiUD(I, J, K)
                        .A_Side = I
                        .A_FNo = J
                        .A_UNo = K
                    End With
                Next
            Next
        Next
    End Sub
End Module
