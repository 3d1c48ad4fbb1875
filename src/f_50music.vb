' Lets the player choose the background music for whichever screen is currently visible: the first
' screen uses category 0 and the battle screen uses category 1. StartSettei collects the muMst
' indices of qualifying tracks into muList. SetLst then builds a display row for each track, adds
' two extra rows ("99" for random and "" for default), fills lstMu and preselects the stored
' choice. Releasing the mouse on the list stores the selected row's ID in GC.muSel for that
' screen, resolves it to a concrete track in GC.muNow and passes it to mu_Qui. A right-click
' anywhere closes the form.
Imports privaza.m_Common
Imports privaza.m_Utility
Imports privaza.m_Data
Imports privaza.m_Music
Imports System.Windows.Forms
Public Class f_50music
    Private bumuName() As Button
    ''' <summary>
    ''' Also indexes GC.muSel and sets the minimum muCate a track needs to be listed.
    ''' </summary>
    Private BackFrmID As Integer '0:デフォルトＦ１ 1:Ｆ２０
    ''' <summary>
    ''' Holds indices into muMst, not UIDs; lstMu row i corresponds to muList(i).
    ''' </summary>
    Private muList() As Object
    ''' <summary>
    ''' First index is the column (0 = muUID, 1 = display text) and second is the row, because ReDim
    ''' Preserve can only grow the last dimension.
    ''' </summary>
    Private MyD(,) As String
    ''' <summary>
    ''' Element 0 is 0, so lstMu_MouseUp reads column 0 (the ID) of the selected row.
    ''' </summary>
    Private MyDCi() As Object
    Private MyDCi2() As Object

    ''' <summary>
    ''' Only user-initiated closes play se_pi and dispose here; other close reasons pass through
    ''' untouched.
    ''' </summary>
    Public Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            se_pi()
            Me.Dispose()
        End If
    End Sub
    Private Sub buImpClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        se_pi()
        Me.Dispose()
    End Sub

    Public Sub StartSettei()
        BGRandom_h(Me)
        ReDim muList(0)
        Dim j As Integer = 0

        If f_10First.Visible Then
            BackFrmID = 0
            Me.Text = "戦略ＢＧＭ選曲"
        ElseIf f_20Battle.Visible Then
            BackFrmID = 1
            Me.Text = "戦術ＢＧＭ選曲"
        Else
            ' If neither screen is visible, the method returns before SetLst, so the list stays
            ' empty.
            Exit Sub
        End If


        For i As Integer = 0 To UBound(muMst)
            With muMst(i)
                ' On the battle screen BackFrmID is 1, so only tracks with muCate 1 or higher are
                ' listed; the first screen accepts muCate 0 and up.
                If .muCate >= BackFrmID Then

                    ReDim Preserve muList(j)
                    muList(j) = i
                    sKa(j, 1)

                End If
            End With
        Next

        SetLst()
    End Sub

    Private Sub Set_Zero()

    End Sub

    Private Sub SetLst()

        Dim MyDCnt As Integer = 2
        Dim MyDSI(MyDCnt) As Single
        Dim i As Integer
        Dim iL As Integer
        ReDim MyDCi(1)
        MyDCi(0) = 0
        MyDCi(1) = 1
        Dim ic As Integer = 0
        For i = 0 To UBound(muList)

            With muMst(muList(i))


                '処理
                If True Then
                    ReDim Preserve MyD(MyDCnt, ic)
                    iL = 0
                    MyD(iL, ic) = .muUID : MyDSI(iL) = 0 : iL += 1  'ID
                    MyD(iL, ic) = i + 1 & "　" & .muName : MyDSI(iL) = 40 : iL += 1

                    ic += 1
                End If
            End With
        Next


        ' With ic track rows (0 to ic-1), this adds exactly two rows, ic and ic+1, for the random
        ' and default entries.
        ReDim Preserve MyD(MyDCnt, ic + 1)


        iL = 0
        ' After the loop, i equals UBound(muList)+1, so with 5 tracks these rows are numbered 6
        ' and 7.
        MyD(iL, ic) = "99" : MyDSI(iL) = 0 : sKa(iL, 1)
        MyD(iL, ic) = i + 1 & "　ランダム" : MyDSI(iL) = 40 : sKa(iL, 1)
        ic += 1
        iL = 0
        ' An empty ID marks the default row, which lstMu_MouseUp resolves differently for each
        ' screen.
        MyD(iL, ic) = "" : MyDSI(iL) = 0 : sKa(iL, 1)
        MyD(iL, ic) = i + 2 & "　デフォルト" : MyDSI(iL) = 40 : sKa(iL, 1)

        Dim MyS() As String = Nothing

        For j As Integer = 0 To UBound(MyD, 2)
            ReDim Preserve MyS(j)
            For iL = 0 To UBound(MyD, 1)
                ' Width-0 columns, such as the ID, are left out of the display string; only column
                ' 1 is passed to RetStrL, with width 40.
                If MyDSI(iL) <> 0 Then
                    With MyS
                        Dim MyTab As String = "　"
                        sKa(MyS(j), " " & RetStrL(MyD(iL, j), MyDSI(iL), MyTab))
                    End With
                End If
            Next
        Next

        lstMu.Items.Clear()
        lstMu.Items.AddRange(MyS)

        Dim j2 As Long
        ' j2 ends on the last row whose UID equals GC.muNow, or stays 0 if none matches. A stored
        ' "99" or "" then overrides it with the second-to-last or last row.
        For i = 0 To UBound(muList)
            If muMst(muList(i)).muUID = GC.muNow Then
                j2 = i
            End If
        Next
        If GC.muSel(BackFrmID) = "99" Then
            j2 = lstMu.Items.Count - 2
        ElseIf GC.muSel(BackFrmID) = "" Then
            j2 = lstMu.Items.Count - 1
        End If
        lstMu.SelectedIndex = j2
        Dim iK = remuUIDtoI(GC.muNow)
        lmuNowName.Text = muMst(iK).muName
    End Sub


    ''' <summary>
    ''' Creates one button per listed track, stacks them under buD with a 1-pixel gap, wires each to
    ''' buD_Click and grows the form to fit the last one.
    ''' </summary>
    Private Sub AddObj()
        ReDim bumuName(UBound(muList))
        Bu_Add(UBound(muList), bumuName, Me, "bumuName", buD, 0)
        For i As Integer = 0 To UBound(bumuName)
            AddHandler bumuName(i).Click, AddressOf buD_Click
        Next
        For i As Integer = 0 To UBound(bumuName)
            With bumuName(i)
                If i = 0 Then
                    .Left = buD.Left
                    .Top = buD.Top
                Else
                    .Left = buD.Left
                    .Top = bumuName(i - 1).Top + buD.Height + 1
                End If
                .Text = i + 1 & " " & muMst(muList(i)).muName
            End With
            Me.Height = bumuName(i).Top + bumuName(i).Height + 3 + 39
        Next
    End Sub
    Private Sub buD_Click(sender As Object, e As EventArgs) Handles buD.Click

    End Sub

    Private Sub lstMu_MouseUp(sender As Object, e As MouseEventArgs) Handles lstMu.MouseUp
        If e.Button = MouseButtons.Right Then
        Else
            '短縮形
            GC.muSel(BackFrmID) = MyD(MyDCi(0), lstMu.SelectedIndex)

            ' For the default choice, the first screen draws a value with rRndCI(2, 0), while the
            ' battle screen starts from GC.SelStage + 10, which sKa adjusts for stages 6 to 9.
            Select Case BackFrmID
                Case 0
                    Select Case GC.muSel(0)
                        Case ""
                            'ユーザイン選曲
                            Dim iU As Integer = rRndCI(2, 0)
                            GC.muNow = RetStr0(iU, 2)
                        Case "99"
                            ' Only listed tracks can be drawn. GC.muSel keeps "99", so every later
                            ' selection draws again.
                            Dim iR As Integer = rRndCI(UBound(muList), 0)
                            GC.muNow = muMst(muList(iR)).muUID
                        Case Else
                            GC.muNow = GC.muSel(0)
                    End Select
                Case 1
                    Select Case GC.muSel(1)
                        Case ""
                            Dim iU As Integer = GC.SelStage + 10

                            Select Case GC.SelStage
                                Case 6 To 9
                                    sKa(iU, 4)
                            End Select

                            GC.muNow = RetStr0(iU, 2)
                        Case "99"
                            Dim iR As Integer = rRndCI(UBound(muList), 0)
                            GC.muNow = muMst(muList(iR)).muUID
                        Case Else
                            GC.muNow = GC.muSel(1)
                    End Select
            End Select
            se_pi()
            mu_Qui(GC.muNow, 1)
            Dim iK = remuUIDtoI(GC.muNow)
            lmuNowName.Text = muMst(iK).muName
        End If
    End Sub

    ''' <summary>
    ''' Scans every entry without exiting early, so the last duplicate wins; with no match it
    ''' returns 0, the Integer default.
    ''' </summary>
    Public Function remuUIDtoI(pMuUID As String) As Integer
        For i As Integer = 0 To UBound(muMst)
            If muMst(i).muUID = pMuUID Then remuUIDtoI = i
        Next

    End Function

    ''' <summary>
    ''' Also handles lstMu.MouseUp, so a right-click on the list closes the form, while
    ''' lstMu_MouseUp ignores the right button.
    ''' </summary>
    Private Sub Close_MigiClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp, lmuNowName.MouseUp, buClose.MouseUp, lSelMu.MouseUp, lstMu.MouseUp
        If e.Button = MouseButtons.Right Then
            '右プレスの処理
            se_pi()
            Me.Dispose()
        End If
    End Sub

End Class
