' Writes module-held arrays and settings into comma-separated text files, one routine per file.
' Each routine builds the whole text in a local string sbO, field by field through stKa or sKa
' calls, then writes it with one WriteAllText call. That call overwrites the target under SaveD or
' fm, using the encoding named by EnSh_Jis. Within a record, fields are joined by commas, and some
' array fields are joined by spaces inside a single comma field; records are ended or separated
' with NL(1). Field order is the file format, so any reader of these files has to change with it.
' ChkAtbKeitou stands apart and compares two integers by their group of seven.
Imports System.Text
Partial Module m_Data
    ''' <summary>
    ''' Writes values from GC as several lines of fixed layout. The number of fields on some lines
    ''' follows the current lengths of f10_Info, tFlg, A_BCnt, A_GBCnt and st10Clear, so a reader
    ''' must know those lengths to split them.
    ''' </summary>
    Sub SaveCoTxt()
        Dim sbO As String = ""
        stKa(sbO, GC.LBInTime)
        stKa(sbO, "," & GC.LBCnt)
        stKa(sbO, "," & GC.PCUID)
        stKa(sbO, "," & GC.StageFlg)
        stKa(sbO, "," & GC.SelStage)
        stKa(sbO, "," & GC.A_Yosan)
        stKa(sbO, "," & GC.A_MEP)
        stKa(sbO, "," & GC.A_Heiin(0))
        stKa(sbO, "," & GC.A_MapInfo)
        stKa(sbO, NL(1))
        stKa(sbO, GC.PassC)
        stKa(sbO, "," & Environment.CurrentDirectory)
        For I As Integer = 0 To UBound(GC.f10_Info)
            stKa(sbO, "," & GC.f10_Info(I))
        Next
        ' Date and time are joined by a space, not a comma, so the timestamp stays a single comma
        ' field.
        Dim S As String = Format(GC.GTIME, "yyyy/MM/dd") & " " & Format(GC.GTIME, "HH:mm:ss")
        stKa(sbO, "," & S)
        stKa(sbO, "," & Environment.MachineName)
        stKa(sbO, NL(1))
        stKa(sbO, "" & GC.A_BattleCnt)
        stKa(sbO, "," & GC.A_TettaiCnt)
        ' The comma comes first and the tFlg values follow joined by single spaces, so all of tFlg
        ' forms one comma field; the I <> 0 test keeps a space off its front.
        stKa(sbO, ",")
        For I As Integer = 0 To UBound(GC.tFlg)
            If I <> 0 Then stKa(sbO, " ")
            stKa(sbO, GC.tFlg(I))
        Next
        stKa(sbO, NL(1))
        stKa(sbO, GC.Help)
        For I As Integer = 0 To UBound(GC.A_BCnt)
            stKa(sbO, "," & GC.A_BCnt(I))
        Next
        For I As Integer = 0 To UBound(GC.A_GBCnt)
            stKa(sbO, "," & GC.A_GBCnt(I))
        Next
        stKa(sbO, NL(1))
        stKa(sbO, GC.LotoGaku)
        For I As Integer = 0 To UBound(GC.st10Clear)
            stKa(sbO, "," & GC.st10Clear(I))
        Next
        stKa(sbO, "," & GC.KouAnnai)
        stKa(sbO, "," & GC.LotTike)
        stKa(sbO, "," & GC.BGMflg)
        stKa(sbO, "," & GC.SEflg)
        stKa(sbO, NL(1))
        stKa(sbO, GC.TimerInterval)
        stKa(sbO, "," & GC.A_PinVS)
        stKa(sbO, "," & GC.A_PinCom)
        stKa(sbO, "," & GC.BGMflg)
        stKa(sbO, "," & GC.SEflg)
        stKa(sbO, NL(1))
        stKa(sbO, GC.muSel(0))
        stKa(sbO, "," & GC.muSel(1))
        stKa(sbO, NL(1))
        ' Passing False overwrites any earlier CoD.dat rather than appending to it.
        My.Computer.FileSystem.WriteAllText("SaveD/CoD.dat", sbO, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_SDat()
        Dim sbO As String = ""
        ' The array is walked row by row along the first dimension, with the second index inner;
        ' each element gives one line ending in NL(1), the last one included.
        For I1 As Integer = LBound(SMst1, 1) To UBound(SMst1, 1)
            For I2 As Integer = LBound(SMst1, 2) To UBound(SMst1, 2)
                With SMst1(I1, I2)
                    stKa(sbO, .A_ID)
                    stKa(sbO, "," & .B_CanDo)
                    stKa(sbO, "," & .C_Hoyuu(0))
                    stKa(sbO, "," & .A_Side)
                    stKa(sbO, "," & .A_Name)
                    stKa(sbO, NL(1))
                End With
            Next
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/SDat.dat", sbO, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_PlaDat()
        Dim sbO As String = ""
        ' One line per PlaMst entry with three fields; Save_PlaMst writes the same entries with
        ' more fields to fm/PlaMst.dat.
        For I1 As Integer = LBound(PlaMst, 1) To UBound(PlaMst, 1)
            With PlaMst(I1)
                stKa(sbO, .D_Side)
                stKa(sbO, "," & .Eco1)
                stKa(sbO, "," & .appR)
                stKa(sbO, NL(1))
            End With
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/PlaDat.dat", sbO, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_IPDat()
        Dim sbO As String = ""
        ' Each line carries its outer and inner index before AdUID, so the jagged shape of IPMst
        ' can be rebuilt; an outer entry with a zero-length b array adds no line.
        For I1 As Integer = LBound(IPMst) To UBound(IPMst)
            For I2 As Integer = LBound(IPMst(I1).b) To UBound(IPMst(I1).b)
                With IPMst(I1).b(I2)
                    stKa(sbO, I1)
                    stKa(sbO, "," & I2)
                    stKa(sbO, "," & .AdUID)
                    stKa(sbO, NL(1))
                End With
            Next
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/IPDat.dat", sbO, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_IcDat()
        ' An emptied list (one entry with no ID, as IconReset leaves it) is written as an empty
        ' file, so the reset holds after the next start.
        Dim sbO As String = ""
        Dim sCnt As Integer = 0
        For I1 As Integer = LBound(IcDat) To UBound(IcDat)
            With IcDat(I1)
                ' An entry is saved only when both flags are False and it has a non-empty A_UniID;
                ' all others are left out of the file.
                If .D_Baikyaku = False And .D_SiyouZumi = False And .A_UniID <> "" Then
                    ' The separator goes before every saved record but the first, so no NL(1)
                    ' follows the last record.
                    If sCnt > 0 Then sKa(sbO, NL(1))
                    stKa(sbO, .A_UniID)
                    stKa(sbO, "," & .B_IM.A_YID)
                    stKa(sbO, "," & .B_IM.A_SyuID)
                    stKa(sbO, "," & .C_Lv(0))
                    stKa(sbO, "," & .C_Lv(1))
                    stKa(sbO, "," & .B_GT.A_GTID)
                    stKa(sbO, "," & .GTby)
                    stKa(sbO, "," & .C_Atb)
                    stKa(sbO, "," & .C_Fit)
                    stKa(sbO, "," & .D_InExp)
                    sKa(sCnt, 1)
                End If
            End With
        Next
        My.Computer.FileSystem.WriteAllText("SaveD/IcDat.dat", sbO, False, System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    ''' <summary>
    ''' Writes AMst entries pst through ped inclusive, so fm/AMst.dat holds only that range; with
    ''' pst above ped the loop does nothing and the file is overwritten empty.
    ''' </summary>
    Sub SaveAMst(ByVal pst As Long, ByVal ped As Long)
        Dim sbO As String = ""
        With GC
            For I As Long = pst To ped
                With AMst(I)
                    sKa(sbO, .A_UniID)
                    sKa(sbO, "," & .B_CanDo)
                    sKa(sbO, "," & .A_Side)
                    sKa(sbO, "," & .A_GetArea)
                    sKa(sbO, "," & .A_Name(0))
                    sKa(sbO, "," & .A_Name(1))
                    sKa(sbO, "," & .B_RankID(0))
                    sKa(sbO, "," & .B_Com(0))
                    sKa(sbO, "," & .B_Man(0))
                    sKa(sbO, "," & .B_Int(0))
                    sKa(sbO, "," & .B_Mob(0))
                    sKa(sbO, "," & .B_Att(0))
                    sKa(sbO, "," & .B_Def(0))
                    sKa(sbO, "," & .C_Atb)
                    sKa(sbO, "," & .C_Gender)
                    sKa(sbO, "," & .D_GrowN)
                    sKa(sbO, "," & .D_IcEqN(0))
                    sKa(sbO, "," & .D_IcEqN(1))
                    ' D_SSkill is written in full, so the number of columns on each line depends
                    ' on its length.
                    For I2 As Integer = 0 To UBound(.D_SSkill)
                        sKa(sbO, "," & .D_SSkill(I2))
                    Next
                    sKa(sbO, "," & .C_FaceFile)
                    sKa(sbO, "," & .C_GetCnt)
                    sKa(sbO, "," & .C_GetPer)
                    sKa(sbO, "," & .C_History)
                    sKa(sbO, NL(1))
                End With
            Next
        End With
        My.Computer.FileSystem.WriteAllText("fm/AMst.dat", sbO, False,
                                            System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub

    Sub Save_ADat()
        Dim sbO As String = ""
        With GC
            For I1 As Integer = LBound(AMst) To UBound(AMst)
                With AMst(I1)
                    ' The separator is placed before each record whose index is above 0, so with a
                    ' lower bound of 0 no NL(1) follows the last record.
                    If I1 > 0 Then sKa(sbO, NL(1))
                    stKa(sbO, .A_UniID)
                    stKa(sbO, "," & .B_CanDo)
                    stKa(sbO, "," & .B_UseCnt)
                    stKa(sbO, "," & .ChkVar)
                    stKa(sbO, "," & .ChkDig)
                    stKa(sbO, "," & .B_RankID(1))
                    stKa(sbO, "," & .C_Credit(1))
                    stKa(sbO, "," & .D_GrowN)
                    ' D_GMEq, D_IcEqN, D_SSkill and every iconD's IcUID are flattened into one
                    ' comma list with no counts, so a line can be split only by knowing each
                    ' array's length.
                    For I2 As Integer = LBound(.D_GMEq) To UBound(.D_GMEq)
                        stKa(sbO, "," & .D_GMEq(I2))
                    Next
                    For I2 As Integer = 0 To UBound(.D_IcEqN)
                        stKa(sbO, "," & .D_IcEqN(I2))
                    Next
                    For I2 As Integer = 0 To UBound(.D_SSkill)
                        stKa(sbO, "," & .D_SSkill(I2))
                    Next

                    For I2 As Integer = LBound(.iconD) To UBound(.iconD)
                        With .iconD(I2)
                            For I3 As Integer = LBound(.IcUID) To UBound(.IcUID)
                                ' IcUID values are trimmed of surrounding spaces before they are
                                ' written.
                                stKa(sbO, "," & Trim(.IcUID(I3)))
                            Next
                        End With
                    Next
                    ' The attribute, changed by 属性変換書, comes last.
                    stKa(sbO, "," & .C_Atb)
                End With
            Next
        End With
        My.Computer.FileSystem.WriteAllText("SaveD/ADat.dat", sbO, False,
                                            System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_PlaMst()
        Dim sbO As String = ""
        For I1 As Integer = LBound(PlaMst, 1) To UBound(PlaMst, 1)
            With PlaMst(I1)
                stKa(sbO, .A_ID)
                stKa(sbO, "," & .A_Name)
                stKa(sbO, "," & .A_Spel)
                stKa(sbO, "," & .D_Side)
                stKa(sbO, "," & .A_NaID)
                stKa(sbO, "," & .A_NaName)
                stKa(sbO, "," & .Pos.x)
                stKa(sbO, "," & .Pos.y)
                stKa(sbO, "," & .r)
                stKa(sbO, "," & .bey(0))
                stKa(sbO, "," & .bey(1))
                stKa(sbO, "," & .Eco0)
                stKa(sbO, "," & .appR)
                stKa(sbO, ",")
                ' KouroID values are joined by spaces into the single comma field opened by the
                ' lone comma before the loop; the I2 > 0 test keeps a space off its front.
                For I2 As Integer = 0 To UBound(.KouroID)
                    If I2 > 0 Then stKa(sbO, " ")
                    stKa(sbO, .KouroID(I2))
                Next
                stKa(sbO, "," & .zPos)
                stKa(sbO, NL(1))
            End With
        Next
        My.Computer.FileSystem.WriteAllText("fm/PlaMst.dat", sbO, False,
                                            System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    Sub Save_BMst()
        Dim sbO As String = ""
        ' One line per BMst entry; only the first two elements of A_GoFl and only the z part of
        ' B_Pos are written.
        For I1 As Integer = LBound(BMst) To UBound(BMst)
            With BMst(I1)
                stKa(sbO, .A_Name)
                stKa(sbO, "," & .A_Date)
                stKa(sbO, "," & .A_Pos.x)
                stKa(sbO, "," & .A_Pos.y)
                stKa(sbO, "," & .A_GoFl(0))
                stKa(sbO, "," & .A_GoFl(1))
                stKa(sbO, "," & .B_Pos.z)
                stKa(sbO, NL(1))
            End With
        Next
        My.Computer.FileSystem.WriteAllText("fm/BMst.dat", sbO, False,
                                            System.Text.Encoding.GetEncoding(EnSh_Jis))
    End Sub
    ''' <summary>
    ''' Integer division by 7 puts 0 to 6 in group 0 and 7 to 13 in group 1, so (3, 6) gives True
    ''' and (6, 7) gives False. Because VB's \ truncates toward zero, -6 through 6 all fall in group
    ''' 0.
    ''' </summary>
    Function ChkAtbKeitou(ByVal pAtb1 As Integer, ByVal pAtb2 As Integer) As Boolean
        Return pAtb1 \ 7 = pAtb2 \ 7
    End Function
End Module
