''' <summary>
''' A placement dialog in which StartSettei must run first: it positions the window and binds the
''' named radio buttons into the rbSide and rbDat arrays that every handler indexes. Picking a side
''' or a data button recolors the buttons and calls se_pi. A data click then copies the chosen
''' placement into ffiAlloD for the current side and stage. prSelDi keeps the last chosen data index
''' for each side and is -1 until a choice is made.
''' </summary>
Public Class f_13Placement
    Dim rbSide() As RadioButton ' 陣営のボタン
    Dim rbDat() As RadioButton ' ボタンのコントロール配列
    Dim rbMax As Integer = 8
    Dim prSelDi(1) As Integer ' 選択されているDatインデックス

    Public Sub StartSettei()
        SetWindowPos()
        SetZero()
    End Sub

    Private Sub SetWindowPos()
        m_Utility.HaichiCe(Me, f_10First, 3, 0, Me.Height * 0.6)
    End Sub

    Private Sub SetZero()
        Dim i As Integer

        ' rbMax of 8 gives nine slots, 0 to 8, matched to rbDat00 through rbDat08 by their
        ' two-digit suffix.
        ReDim rbDat(rbMax)
        For i = 0 To rbMax
            rbDat(i) = CType(paRbDat.Controls("rbDat" & RetStr0(i, 2)), RadioButton)
        Next
        ReDim rbSide(1)
        rbSide(0) = CType(paSide.Controls("rbSide0"), RadioButton)
        rbSide(1) = CType(paSide.Controls("rbSide1"), RadioButton)
        ' Must come after the rbSide lookups, since Set_SelSide indexes that array.
        Set_SelSide(SelSide)
        prSelDi(0) = -1
        prSelDi(1) = -1
        cmbStageSet()
    End Sub

    Private Sub rbSide_Click(sender As Object, e As EventArgs) Handles rbSide0.Click, rbSide1.Click
        Dim i As Integer
        For i = 0 To UBound(rbSide)
            If rbSide(i).Checked = True Then
                ' With no button checked, SelSide keeps its previous value.
                SelSide = i: Exit For
            End If
        Next
        Set_SelSide(SelSide)
    End Sub

    Private Sub Set_SelSide(pSide As Integer)
        rbSide(pSide).Checked = True
        Dim i As Integer
        For i = 0 To UBound(rbSide)
            rbSide(i).BackColor = AColor(2)
        Next
        rbSide(pSide).BackColor = AColor(pSide)
        se_pi()
    End Sub

    Sub cmbStageSet()
        Dim i As Integer
        For i = 0 To UBound(BMst)
            ' Items are shown numbered from 1, so stage index 0 appears as "1 name".
            cmbStage.Items.Add((i + 1) & " " & BMst(i).A_Name)
        Next
        cmbStage.SelectedIndex = GC.SelStage
    End Sub

    ''' <summary>
    ''' Returns the index of the last checked control, or -1 if none is checked; with only item 3
    ''' checked, it returns 3.
    ''' </summary>
    Function GetSelDi(pObj) As Object
        GetSelDi = -1
        Dim i, DatMax As Integer
        DatMax = UBound(pObj)
        For i = 0 To DatMax
            If pObj(i).Checked Then GetSelDi = i
        Next
    End Function

    Private Sub buCancel_Click(sender As Object, e As EventArgs)
        Me.Dispose()
    End Sub

    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        Me.Dispose()
    End Sub

    Private Sub f_13Placement_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub rbDat_Click(sender As Object, e As EventArgs) Handles rbDat00.Click, rbDat01.Click, rbDat02.Click, _
        rbDat03.Click, rbDat04.Click, rbDat05.Click, rbDat06.Click, rbDat07.Click, rbDat08.Click
        Dim i As Integer
        Dim cl As Color
        For i = 0 To UBound(rbDat)
            If rbDat(i).Checked Then
                cl = AColor(SelSide)
            Else
                cl = AColor(2)
            End If
            rbDat(i).BackColor = cl
        Next
        se_pi()
        LoadHaichi()
    End Sub

    ''' <summary>
    ''' Loads the placement the checked button names into the chosen side's placement on the chosen
    ''' stage: Now the one last saved (SaveD), 初期化 the initial one (fm). No1 to No7 have no data
    ''' behind them and load nothing.
    ''' </summary>
    Private Sub LoadHaichi()
        ' The selection is recorded even for buttons that then load nothing.
        prSelDi(SelSide) = GetSelDi(rbDat)
        Dim fAllD(1, 9) As fAllocateData
        Select Case prSelDi(SelSide)
            Case 0 : ReadffAlloD(1, fAllD)
            Case rbMax : ReadffAlloD(0, fAllD)
            Case Else : Exit Sub
        End Select
        ' Only the entry for this side and stage is overwritten.
        ffiAlloD(SelSide, cmbStage.SelectedIndex) = fAllD(SelSide, cmbStage.SelectedIndex)
    End Sub

End Class
