''' <summary>
''' Shows a board with two tabs: one lists each rank's required merit points and salary for the
''' selected side, the other holds ten buttons that open record screens for stages already reached.
''' StartSettei must run before display, because it sets the side, builds the rank table and fills
''' oBust2. The selected tab index is kept in pu18SelTabID and restored on the next StartSettei. A
''' right-click on the form or most of its controls closes it.
''' </summary>
Public Class f_18Board
    Dim cSide As Integer
    Dim oBust2(9) As Button
    Sub StartSettei(Optional ByVal pTag As Integer = 0)
        m_Common.BGRandom(tabB0)
        m_Common.BGRandom(tabB1)
        cSide = m_Common.SelSide
        SetSyoukyuuhyou()

        ' Maps each index to the control "bust2_" & i, so the ten designer buttons must keep those
        ' names.
        For i = 0 To UBound(oBust2)
            oBust2(i) = tabB1.Controls("bust2_" & i)
            oBust2(i).Text = (i + 1) & " " & m_Data.BMst(i).A_Name
            ' A button shows only for stages below StageFlg; with StageFlg = 3, buttons 0 to 2
            ' appear.
            oBust2(i).Visible = (m_Common.GC.StageFlg > i)
        Next
        tabBoard.SelectedIndex = m_15_18.pu18SelTabID
    End Sub

    Sub SetSyoukyuuhyou()
        Dim rtn As String = ""
        Select Case cSide
            Case 0 : rtn = "帝国軍階級表"
            Case 1 : rtn = "同盟軍階級表"
        End Select
        rtn &= NL(1)
        rtn = rtn & "　　　階級 　　必要功績値 　　　　給与" & NL(1)
        For i As Integer = 0 To UBound(m_Data.RMst)
            With m_Data.RMst(i)
                ' A rank with no salary for this side still adds an empty line, so each rank keeps
                ' its row.
                If .B_Salary(cSide) > 0 Then
                    sKa(rtn, RetStr(.A_Name, 5, " "))
                    ' Rank 16 gets a blank 15-wide merit column instead of a point value.
                    If i <> 16 Then
                        sKa(rtn, RetStr(ReConma(.B_Raise(cSide), "", 0) & " pts", 15, " "))
                    Else
                        sKa(rtn, RetStr("", 15, " "))
                    End If
                    sKa(rtn, RetStr(ReConma(.B_Salary(cSide), "", 0) & " " & rMoneyTani(cSide, "", 0), 13, " "))
                    sKa(rtn, NL(1))
                Else
                    sKa(rtn, NL(1))
                End If
            End With
        Next


        lRank.Text = rtn

    End Sub
    Private Sub lRank_Click(sender As Object, e As EventArgs) Handles lRank.Click
        SetSyoukyuuhyou()
    End Sub
    Private Sub buSize_Click(sender As Object, e As EventArgs) Handles buSize.Click
        'サイズ
        cSide = 1 - cSide
        SetSyoukyuuhyou()
    End Sub

    Private Sub f_18Board_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub f_18Board_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            'no
        Else
            'si
            Me.Dispose()
        End If
    End Sub
    Private Sub tabBoard_MouseClick(sender As Object, e As MouseEventArgs) Handles tabBoard.MouseClick
        pu18SelTabID = tabBoard.SelectedIndex

    End Sub

    Private Sub bust2_0_Click(sender As Object, e As EventArgs) Handles bust2_0.Click, bust2_1.Click, bust2_2.Click, bust2_3.Click, bust2_4.Click, bust2_5.Click, bust2_6.Click, bust2_7.Click, bust2_8.Click, bust2_9.Click
        '戦記
        Dim pTag As Integer = fRight(sender.name, 1)
        m_frmShow.f_15Show(pTag)

    End Sub
    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        'とじる
        se_pi()
        Me.Dispose()

    End Sub

    Private Sub Board_Migiclick(sender As Object, e As MouseEventArgs) Handles _
        MyBase.MouseUp, _
        tabBoard.MouseUp, _
                buClose.MouseUp, _
                tabB0.MouseUp, _
                tabB1.MouseUp, _
                lRank.MouseUp, _
                buSize.MouseUp, _
                bust2_0.MouseUp, _
                bust2_1.MouseUp, _
                bust2_2.MouseUp, _
                bust2_3.MouseUp, _
                bust2_4.MouseUp, _
                bust2_5.MouseUp, _
                bust2_6.MouseUp, _
                bust2_7.MouseUp, _
                bust2_8.MouseUp, _
                bust2_9.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            se_pi()
            Me.Dispose()
        End If
    End Sub

End Class
