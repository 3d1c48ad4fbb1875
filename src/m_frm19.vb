' Works out icon levels and copies ability tables. Three wrappers feed reIctoLv: one takes an
' IcDat index, one an iConData record, and one an index guarded by an IcDat(0) check. Each passes
' the experience, the growth thresholds and both C_Lv bounds. reIctoLv raises both bounds by one,
' the same shift rIcMMLv applies when it shows a bound.
Imports privaza.m_Utility

Module m_frm19
    ''' <summary>
    ''' Kinds of consumable icon (B_IM.A_SyuID of A_YID 5), as GetLosIcName names them.
    ''' </summary>
    Public Enum iSAi As Integer
        Lv = 1
        Rank = 3
        Yosan = 5
        Eq = 8
        Bui = 10
        MaxRev = 15
        Icon_Rev = 17
        Icon_Run = 18
        Icon_Kanntei = 19
        Icon_Usou = 20
        Icon_Use = 21
    End Enum
    ''' <summary>
    ''' Icon categories (B_IM.A_YID), as GetIcYName names them.
    ''' </summary>
    Public Enum iAI As Integer
        Abi = 1
        Hojo = 2
        Brs = 3
        Ship = 4
        Use = 5
    End Enum
    Public Structure CateBetuIcon
        Public id() As sArray
        Public ind As Integer
        Public Sub Initialize(ByVal pn As Long)
            ' Preserve keeps the existing entries, and id ends up with pn + 1 elements.
            ReDim Preserve id(pn)

        End Sub
    End Structure
    Public f19_SelSide As Integer
    Private ColT() As CateBetuIcon
    ''' <summary>
    ''' ID ソート</summary>
    Public IcSor() As sArray
    ''' <summary>
    ''' ID ソート</summary>
    Public TSor() As sArray
    ''' <summary>
    '''  表示用ソート</summary>
    Public DispT() As sArray
    ''' <summary>
    ''' 喪失用ソート</summary>
    Public LosSor() As sArray

    Public Const C_LosClI_TBook As Integer = 3
    Public Const C_LosClI_EqBSt As Integer = 4
    Public Const C_LosClI_EqBEd As Integer = 9
    Public Const C_LosClI_IcBook As Integer = 10

    Function reIcitoLv_Ici(pIci) As Integer
        Dim Ret As Integer

        Ret = 0
        ' A negative index returns 0 without reading IcDat.
        If pIci < 0 Then
            Exit Function
        End If
        With IcDat(pIci)
            Ret = reIctoLv(.D_InExp, .B_GT, .C_Lv(0), .C_Lv(1))
        End With


        reIcitoLv_Ici = Ret
    End Function
    Function reIcitoLv_IcD(pIcData As iConData) As Integer
        Dim Ret As Integer

        With pIcData
            Ret = reIctoLv(.D_InExp, .B_GT, .C_Lv(0), .C_Lv(1))
        End With

        reIcitoLv_IcD = Ret
    End Function
    Function reIcitoLv(pi As Long) As Integer
        Dim Ret As Integer

        ' This check reads IcDat(0) whatever pi is. Its empty case returns -1, unlike the 0 that
        ' reIcitoLv_Ici returns.
        If IcDat(0).A_UniID = "" Then       '' 工廠をチェックする。
            Return -1
        End If

        With IcDat(pi)
            Ret = reIctoLv(.D_InExp, .B_GT, .C_Lv(0), .C_Lv(1))
        End With

        reIcitoLv = Ret
    End Function

    Function reIctoLv(pExp As Long, pGT As IcGrowTypeMst, pStLv As Integer, pMaxLv As Integer) As Integer
        Dim j1, j2 As Integer
        Dim Ret As Integer
        Dim i As Integer

        j2 = 1
        j1 = 1
        ' Thresholds are scanned from index 0, and the loop stops at the first one that pExp does
        ' not strictly exceed. For example, with pExp equal to p(0) nothing is counted and j2
        ' stays 1.
        For i = 0 To UBound(pGT.p)
            If pExp > pGT.p(i) Then
                sKa(j2, j1)
                If j2 = C_LosClI_IcBook Then _
                    j1 = 1
            Else
                Exit For
            End If
        Next i
        ' Both C_Lv bounds are raised by one before getMinMax.
        Ret = getMinMax(j2, pStLv + 1, pMaxLv + 1)
        reIctoLv = Ret
    End Function
    Function rIcMMLv(pLvMinMaxN As Integer) As String

        ' The sum is converted to String implicitly, so 0 is shown as "1".
        rIcMMLv = pLvMinMaxN + 1
    End Function

    ''' <summary>
    ''' rAbi must allow at least 3 by 6. Row i takes element i of each AMst field, from B_Com in
    ''' column 0 through B_Def in column 5.
    ''' </summary>
    Sub Set_AbiCnt(pAi As Integer, ByRef rAbi(,) As Integer)

        For i As Integer = 0 To 2
            With AMst(pAi)
                rAbi(i, 0) = .B_Com(i)
                rAbi(i, 1) = .B_Man(i)
                rAbi(i, 2) = .B_Int(i)
                rAbi(i, 3) = .B_Mob(i)
                rAbi(i, 4) = .B_Att(i)
                rAbi(i, 5) = .B_Def(i)
            End With

        Next i
    End Sub

End Module
