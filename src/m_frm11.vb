''' <summary>
''' Builds the display text for a person's three correction values, which retHoseiName names 機動, 攻撃
''' and 防御 for indexes 0 to 2. JinJouhou_B takes the values from a FleetData record. JinJouhou takes
''' a record from JDat or JMst and lets Calc_Hosei_JDat fill two value sets. Both routines pass
''' their array to rHoseitxt, which labels each value with retHoseiName and formats it with reFugou.
''' </summary>
Module m_frm11
    Function JinJouhou_B(pFD As FleetData) As String
        Dim Scc(2) As Integer
        Dim Scc_HanLv(2) As Integer
        Dim i As Integer
        Dim Ret As String

        For i = 0 To UBound(Scc)
            ' CInt rounds each D_JHosei entry to the nearest integer, with ties going to the even
            ' one, so 2.5 becomes 2.
            Scc(i) = CInt(pFD.D_JHosei(i))
        Next i

        Ret = ""
        stKa(Ret, Trim(rHoseitxt(Scc)))
        JinJouhou_B = Ret
    End Function
    ''' <summary>　人情報部</summary>
    ''' <param name="pJID">艦隊定数 1より</param>
    ''' <param name="pDflg"> 0:将来情報 1:実情報</param>
    Function JinJouhou(pJID As Long, pDflg As Integer) As String
        Dim JMTd As JinMst
        Dim Scc(2) As Integer
        Dim Scc_HanLv(2) As Integer
        Dim i As Integer
        Dim Ret As String
        Dim flg As Boolean

        ' Only 1 selects JDat; 0 and every other value fall through to JMst.
        If pDflg = 1 Then       'チェック

            JMTd = JDat(pJID) 'マスタデータコピー'
        Else        'チェック
            JMTd = JMst(pJID) 'マスタデータコピー'
        End If
        '' 将来の補正値チェック''
        Call Calc_Hosei_JDat(JMTd, Scc, Scc_HanLv)

        Ret = ""
        stKa(Ret, JMTd.A_Name)
        stKa(Ret, rHoseitxt(Scc))
        flg = False
        For i = 0 To 2
            If Scc(i) <> Scc_HanLv(i) Then
                flg = True
                Exit For
            End If
        Next i
        ' The bracketed second line is added only when at least one of the three values differs
        ' from its Scc_HanLv counterpart.
        If flg = True Then
            stKa(Ret, NL(1) & "（10戦隊　")
            stKa(Ret, rHoseitxt(Scc_HanLv))
        End If

        JinJouhou = Ret
    End Function


    Function rHoseitxt(pHosei() As Integer) As String
        Dim Ret As String
        Dim i As Integer
        Ret = ""

        For i = 0 To UBound(pHosei)
            stKa(Ret, "　" & retHoseiName(i) & reFugou(pHosei(i)))
        Next i

        rHoseitxt = Ret
    End Function
    Function retHoseiName(pN As Integer) As String
        Dim Ret As String = ""

        ' Any index outside 0 to 2 gives an empty name.
        Select Case pN
            Case 0
                Ret = "機動"
            Case 1
                Ret = "攻撃"
            Case 2
                Ret = "防御"
        End Select

        retHoseiName = Ret
    End Function

End Module
