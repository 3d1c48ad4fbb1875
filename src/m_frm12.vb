''' <summary>
''' Keeps a two-dimensional table of AssFlData records, each holding six ID strings, and moves it to
''' and from SaveD/AssFlD.dat in Shift_JIS. Save_AssFlD writes one line per second index. On each
''' line, the ID lists for first indexes 0 and 1 sit side by side as comma-separated fields.
''' Read_AssFlD splits each line back in that same order. GetFlAssMember turns one ID list into
''' display text.
''' </summary>
Module m_frm12
    '' 水雷戦隊定数'
    Structure AssFlData
        Public AUID() As String
        Public Sub Initialize()
            ' Run Initialize before Read_AssFlD fills AUID, because the array is otherwise
            ' unallocated; it creates six empty entries, indexes 0 to 5.
            ReDim AUID(5)
            For i As Integer = 0 To UBound(AUID)
                AUID(i) = ""
            Next i
        End Sub
    End Structure
    Public f12Ka(1, 4) As Boolean
    Function GetFlAssMember(pAUID() As String)
        Dim Ret As String = ""

        For i As Integer = 0 To UBound(pAUID)
            stKa(Ret, retOfName_2(i, 2, ")") & "")
            stKa(Ret, retName_AUID(pAUID(i), 1, "空席") & "　")
            ' NL(1) is inserted after index 2, so six members show as two groups of three.
            If i = 2 Then _
                stKa(Ret, NL(1))
        Next i

        Return Ret
    End Function
    '' 水雷戦隊データ　Read -> pAssFlD()
    Sub Read_AssFlD(ByRef pAssFlD(,) As AssFlData)
        Dim sr As System.IO.StreamReader
        Dim sta As String
        Dim stb() As String
        Dim i, j, k, n As Integer
        Dim ArC As New ArrayList

        ' When FileUmuChk_Nai_Create returns False, the table passed in is left untouched.
        If FileUmuChk_Nai_Create("SaveD/AssFlD.dat") = False Then
            Exit Sub
        End If

        sr = New System.IO.StreamReader("SaveD/AssFlD.dat",
            System.Text.Encoding.GetEncoding("shift_jis"))

        '末尾まで繰り返す'
        While sr.Peek() > -1
            ArC.Add(sr.ReadLine)
        End While        '１行ずつ読み込む
        sr.Close()


        ''' データ取り込み'''
        k = 0
        For Each sta In ArC

            stb = sta.Split(",")
            n = 0
            For i = 0 To 1
                ' Each line needs as many fields as both AUID arrays hold together, which is
                ' twelve after Initialize. The table also needs a second-index slot for every
                ' line.
                For j = 0 To UBound(pAssFlD(i, k).AUID)
                    pAssFlD(i, k).AUID(j) = stb(n)
                    sKa(n, 1)
                Next j
            Next i
            sKa(k, 1)
        Next sta
    End Sub
    '' 水雷戦隊データ　Save <- pAssFlD()
    Sub Save_AssFlD(pAssFlD(,) As AssFlData)
        Dim st As String = ""

        For i As Integer = LBound(pAssFlD, 2) To UBound(pAssFlD, 2)
            For j As Integer = LBound(pAssFlD, 1) To UBound(pAssFlD, 1)
                With pAssFlD(j, i)

                    If i > 0 And j = 0 Then _
                        sKa(st, NL(1))

                    For k As Integer = 0 To UBound(.AUID)
                        ' A comma goes before every field except the first one on a line, which
                        ' matches Split on the read side.
                        If j > 0 Or k > 0 Then _
                            stKa(st, ",")
                        stKa(st, .AUID(k))
                    Next k

                End With
            Next j
        Next i

        ' Passing False for append replaces the whole file on every save.
        My.Computer.FileSystem.WriteAllText(
            "SaveD/AssFlD.dat",
            st, False,
            System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub


End Module
