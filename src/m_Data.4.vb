' Loads comma-separated text data, read with the EnSh_Jis encoding, from the fm folder and the
' save folder into module-level arrays: SMst2, RMst, BMst, PlaMst, iAtbMst, AtbMst, JMst, JDat and
' HoseiMst. Each reader first pulls every line into an ArrayList, then walks the lines, splits
' each on commas and assigns the columns to fields in a fixed order, mostly by reading
' ArrParam(addb) and calling sKa(addb, 1) before the next field. Most readers grow their array
' with ReDim Preserve, so it ends with one element per line. ReadPlaDat overwrites a few fields of
' rows that ReadPlaMst has already built, so it has to run after ReadPlaMst.
Partial Module m_Data

    '系譜、任務表
    '戦役、戦役表
    '星、星表
    '属性、属性表
    '戦隊初期配置
    '補正表

    Sub ReadShipMst2()
        Dim stbuf As String

        Dim objr As New System.IO.StreamReader("fm/SMst2.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))

        Dim Akey As String
        Dim ArrParam() As String

        Dim alist As New ArrayList()   '可変配列の作成()
        ' Peek returns -1 at the end of the stream, so the loop gathers every line before any
        ' parsing begins.
        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim i As Integer
        Dim iv, jv As Integer
        Dim addb As Integer
        Dim j As Integer
        i = 0
        For Each stbuf In alist
            iv = CInt(i \ 6)
            jv = i Mod 6
            addb = 0
            Akey = stbuf
            ArrParam = Akey.Split(","c)
            With SMst2(iv, jv)

                .A_ID = ArrParam(addb) : sKa(addb, 1)   'ID
                .A_Cnt = ArrParam(addb) : sKa(addb, 1)   '配置数
                .Initialize(.A_Cnt - 1)
                ' Coordinate pairs fill indexes 1 through A_Cnt - 1; a count of 1 or less runs the
                ' loop zero times and reads no coordinates.
                For j = 1 To .A_Cnt - 1
                    .A_Pos(j).x = ArrParam(addb) : sKa(addb, 1) 'X
                    .A_Pos(j).y = ArrParam(addb) : sKa(addb, 1) 'Y
                Next j

            End With
            i += 1
        Next

        objr.Close()
    End Sub
    Sub ReadRMst()
        Dim Akey As String
        Dim ArrParam() As String

        Dim objr As New System.IO.StreamReader("fm/RMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()   '可変配列の作成()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While
        Dim i As Integer
        i = 0
        For Each Akey In alist
            ' Each pass grows RMst by one element while keeping earlier rows, and Initialize runs
            ' before any field is set.
            ReDim Preserve RMst(i)
            RMst(i).Initialize()
            ArrParam = Akey.Split(","c)
            With RMst(i)
                .A_Name = ArrParam(0)
                ' The first raise and salary columns are assigned as text directly, while the
                ' second pair goes through Val, which reads the leading number and yields 0 when
                ' the text starts with none.
                .B_Raise(0) = ArrParam(1)
                .B_Salary(0) = ArrParam(2)
                .B_Raise(1) = Val(ArrParam(3))
                .B_Salary(1) = Val(ArrParam(4))

                .C_CreDiv = ArrParam(5)
            End With
            i += 1
        Next
        objr.Close()

    End Sub
    Sub ReadBMst()
        Dim Akey As String
        Dim ArrParam() As String

        Dim objr As New System.IO.StreamReader("fm/BMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()   '可変配列の作成()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While
        Dim i As Integer
        Dim addb As Integer
        i = 0
        For Each Akey In alist
            addb = 0
            ReDim Preserve BMst(i)
            BMst(i).Initialize()
            ArrParam = Akey.Split(","c)
            With BMst(i)
                ' Each field takes column addb and then calls sKa(addb, 1), so the column read
                ' depends on what addb holds after the previous call; seven columns are read in
                ' the order shown.
                .A_Name = ArrParam(addb) : sKa(addb, 1)  '戦役名
                .A_Date = ArrParam(addb) : sKa(addb, 1)  '史実開始年
                .A_Pos.x = ArrParam(addb) : sKa(addb, 1)  'X
                .A_Pos.y = ArrParam(addb) : sKa(addb, 1)  'Y
                .A_GoFl(0) = ArrParam(addb) : sKa(addb, 1)  '進入方向１
                .A_GoFl(1) = ArrParam(addb) : sKa(addb, 1)  '進入方向２
                .B_Pos.z = ArrParam(addb) : sKa(addb, 1)  'Z
                ' B_Pos takes its x and y from A_Pos, so only its z comes from its own column.
                .B_Pos.x = .A_Pos.x  'X
                .B_Pos.y = .A_Pos.y  'Y
            End With
            i += 1
        Next
        objr.Close()
    End Sub


    Sub ReadPlaMst()
        Dim Akey As String
        Dim ArrParam(), ArrParam2() As String

        Dim addb As Integer
        Dim objr As New System.IO.StreamReader("fm/PlaMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim i As Integer
        i = 0
        For Each Akey In alist
            addb = 0
            ReDim Preserve PlaMst(i)
            PlaMst(i).Initialize()
            ArrParam = Akey.Split(","c)
            With PlaMst(i)
                .A_ID = ArrParam(addb) : sKa(addb, 1)    'ID
                .A_Name = ArrParam(addb) : sKa(addb, 1)      '名前
                .A_Spel = ArrParam(addb) : sKa(addb, 1)      'スペル
                .D_Side = ArrParam(addb) : sKa(addb, 1)      '所属
                .A_NaID = ArrParam(addb) : sKa(addb, 1)      '所属国ID
                .A_NaName = ArrParam(addb) : sKa(addb, 1)      '所属国名
                .Pos.x = ArrParam(addb) : sKa(addb, 1)       'X
                .Pos.y = ArrParam(addb) : sKa(addb, 1)       'Y
                .r = ArrParam(addb) : sKa(addb, 1)           '大きさ
                .bey(0) = ArrParam(addb) : sKa(addb, 1)       '部隊配置場所x
                .bey(1) = ArrParam(addb) : sKa(addb, 1)       '部隊配置場所y
                .Eco0 = ArrParam(addb) : sKa(addb, 1)    '経済力
                ' Eco1 starts equal to Eco0; ReadPlaDat may later replace it with a saved value.
                .Eco1 = .Eco0                               '経済力上積み
                .appR = ArrParam(addb) : sKa(addb, 1)    '最初の外見上の大きさ
                ' This column holds space-separated IDs: "3 7 12" gives UBound 2, so
                ' Initialize2(2) is called and KouroID(0) to KouroID(2) receive the three values;
                ' an empty column still yields one empty element.
                ArrParam2 = ArrParam(addb).Split(" "c) : sKa(addb, 1)    '拠点番号
                PlaMst(i).Initialize2(UBound(ArrParam2))
                For j As Integer = 0 To UBound(ArrParam2)
                    .KouroID(j) = ArrParam2(j)
                Next
                .zPos = ArrParam(addb) : sKa(addb, 1)  'Z
            End With
            i += 1
        Next
        objr.Close()
    End Sub
    Sub ReadPlaDat()
        Dim Akey As String
        Dim ArrParam() As String

        Dim addb As Integer
        ' When FileUmuChk_Nai_Create returns False nothing is read, and PlaMst keeps the values
        ' set by ReadPlaMst.
        If FileUmuChk_Nai_Create(folSaveD & "/PlaDat.dat") = False Then
            Exit Sub
        End If
        Dim objr As New System.IO.StreamReader(folSaveD & "/PlaDat.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim i As Integer
        i = 0
        For Each Akey In alist
            addb = 0
            ArrParam = Akey.Split(","c)
            ' Line i updates PlaMst(i), so save rows must follow the master file's order, and a
            ' save file with more lines than PlaMst has elements would index past its end.
            With PlaMst(i)
                .D_Side = ArrParam(addb) : sKa(addb, 1)      '所属
                .Eco1 = ArrParam(addb) : sKa(addb, 1)    '経済力上積み
                .appR = ArrParam(addb) : sKa(addb, 1)   '最初の外見上の大きさ
            End With
            i += 1
        Next
        objr.Close()
    End Sub
    Sub ReadAttributeMSt()
        Dim ArrParam() As String

        Dim addb, m As Integer

        Dim objr As New System.IO.StreamReader("fm/AtbMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While
        m = 0
        addb = 0
        ' The first line is a header: each of its columns becomes one iAtbMst entry whose iAtbID
        ' is the column position, so a header "a,b,c" gives IDs 0, 1 and 2.
        ArrParam = alist(addb).Split(",")

        ReDim iAtbMst(UBound(ArrParam))
        For m = 0 To UBound(iAtbMst)
            With iAtbMst(m)
                .Name = ArrParam(m)
                .iAtbID = m
                .iAtbName = ArrParam(m)
            End With
        Next
        For i As Integer = 0 To alist.Count - 2
            addb = 0
            ReDim Preserve AtbMst(i)
            ArrParam = alist(i + 1).ToString.Split(","c)
            With AtbMst(i)
                ' addb starts at 1, so column 0 of each data line is never read.
                addb = 1
                .Name = ArrParam(addb) : sKa(addb, 1)      '文
                .iAtbID = ArrParam(addb) : sKa(addb, 1) '属性ID
                ' The attribute name is looked up through the ID just read, so that ID has to be
                ' one of the header column positions.
                .iAtbName = iAtbMst(.iAtbID).Name '属性名
                .IntPts = ArrParam(addb) : sKa(addb, 1)           '整合点
                .BelPts = ArrParam(addb) : sKa(addb, 1)           '所属点
            End With
        Next
        objr.Close()
    End Sub

    Sub ReadJinMst()
        Dim Akey As String
        Dim ArrParam() As String

        Dim objr As New System.IO.StreamReader("fm/JMst.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()   '可変配列の作成()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim i, j, k As Integer
        Dim addb As Integer
        i = 0
        For Each Akey In alist
            addb = 0
            ReDim Preserve JMst(i)
            JMst(i).Initialize()
            ArrParam = Akey.Split(","c)
            With JMst(i)
                .A_Name = ArrParam(addb) : sKa(addb, 1)      '名前
                ' The number of entries per line comes from the size of B_SID after Initialize,
                ' not from the column count, so each line must hold a name plus three columns for
                ' every B_SID slot.
                For j = 0 To UBound(.B_SID)
                    k = ArrParam(addb) : sKa(addb, 1)           '戦隊の種類
                    ' Kinds above 5 are replaced with 0; values of 5 or less, including negatives,
                    ' are kept as read.
                    If k > 5 Then
                        k = 0
                    End If
                    .B_SID(j) = k
                    '○座標
                    .B_Pos(j).x = ArrParam(addb) : sKa(addb, 1)      'X
                    .B_Pos(j).y = ArrParam(addb) : sKa(addb, 1)      'Y
                    ' Stored values are shifted half a step before scaling, so an x of 3 becomes
                    ' 3.5 * masuwh.
                    .B_Pos(j).x = (.B_Pos(j).x + 0.5) * masuwh
                    .B_Pos(j).y = (.B_Pos(j).y + 0.5) * masuwh
                Next j
            End With
            i += 1
        Next
        objr.Close()
    End Sub
    ''' <summary>
    ''' The default pflg 1 reads SaveD/JDatA.dat, and any other value reads fm/JMstA.dat. Both fill
    ''' JDat, not JMst, and use the JMst layout.
    ''' </summary>
    Sub ReadJinDat(Optional ByVal pflg As Integer = 1)
        '最新のがあれば読み込み
        Dim Akey As String
        Dim ArrParam() As String

        Dim foldernomei As String = folfm
        Dim fnomei As String = fJMstA
        If pflg = 1 Then
            foldernomei = folSaveD
            fnomei = fJDatA
        End If
        ' When the check returns False the sub exits before touching JDat, so JDat keeps whatever
        ' it held before.
        If FileUmuChk_Nai_Create(foldernomei & "/" & fnomei) = False Then
            Exit Sub
        End If
        Dim objr As New System.IO.StreamReader(foldernomei & "/" & fnomei, System.Text.Encoding.GetEncoding(EnSh_Jis))
        Dim alist As New ArrayList()   '可変配列の作成()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim i, j, k As Integer
        Dim addb As Integer
        i = 0
        For Each Akey In alist
            addb = 0
            ReDim Preserve JDat(i)
            JDat(i).Initialize()
            ArrParam = Akey.Split(","c)
            With JDat(i)
                .A_Name = ArrParam(addb) : sKa(addb, 1)      '名前
                ' Parsing matches ReadJinMst field for field, including the kind clamp and the
                ' half-step scaling, so both files must share that column layout.
                For j = 0 To UBound(.B_SID)
                    k = ArrParam(addb) : sKa(addb, 1)           '戦隊の種類
                    If k > 5 Then
                        k = 0
                    End If
                    .B_SID(j) = k
                    '○座標
                    .B_Pos(j).x = ArrParam(addb) : sKa(addb, 1)      'X
                    .B_Pos(j).y = ArrParam(addb) : sKa(addb, 1)      'Y
                    .B_Pos(j).x = (.B_Pos(j).x + 0.5) * masuwh
                    .B_Pos(j).y = (.B_Pos(j).y + 0.5) * masuwh
                Next j
            End With
            i += 1
        Next
        objr.Close()
    End Sub

    Sub ReadHoseiMst()
        Dim stbuf As String

        Dim abun() As String
        Dim objr As New System.IO.StreamReader("fm/Hosei.dat", System.Text.Encoding.GetEncoding(EnSh_Jis))

        Dim alist As New ArrayList()   '可変配列の作成()

        While objr.Peek() > -1
            alist.Add(objr.ReadLine())
        End While

        Dim jyun, add As Integer
        jyun = 0
        add = 0
        For Each stbuf In alist
            ' Hosei.dat is split into blocks by blank lines: jyun picks the block and add counts
            ' rows inside it. Lines "1,2", "3,4", "", "5,6" put the first two rows at add 0 and 1,
            ' then the blank line resets add, so "5,6" is stored at add 0 under the jyun left by
            ' sKa(jyun, 1).
            If stbuf.ToString <> "" Then
                abun = stbuf.Split(","c)
                ' Every row fills all columns up to UBound(HoseiMst, 2), so a line with fewer
                ' fields than that would index past the end of abun.
                For i As Integer = 0 To UBound(HoseiMst, 2)
                    HoseiMst(jyun, add, i) = abun(i)
                Next
                add += 1
            Else
                add = 0
                ' Consecutive blank lines call sKa(jyun, 1) once each.
                sKa(jyun, 1)
            End If
        Next

        objr.Close()
    End Sub
End Module
