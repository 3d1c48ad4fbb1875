Public Class f_01Reset

    Private Sub f_01Reset_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
    Public Sub StartSettei()

        If m_Common.GC.A_GBCnt(18) = 0 Then Exit Sub


    End Sub

    Private Sub buOk_Click(sender As Object, e As EventArgs) Handles buOk.Click
        ' Each ticked box restores its part from the master data, as GameDataAutoReset does for a
        ' new game, and the save files are then written.
        Dim pConfig As GConfig
        pConfig.Initialize()
        ReadCo(pConfig, 0)

        If chkYosan.Checked Then GC.A_Yosan = pConfig.A_Yosan
        If chkAdmiral.Checked Then
            If chkAd0.Checked Then TeitokuReset(0)
            If chkAd1.Checked Then TeitokuReset(1)
        End If
        If chkSenjou.Checked Then
            GC.A_MapInfo = pConfig.A_MapInfo
            GC.StageFlg = 0
            GC.SelStage = 0
        End If
        If chkIcon.Checked Then
            IconReset()
            SoutyakuIconReset()
        End If
        If chkKansyu.Checked Then KansyuReset()
        If CheckBox12.Checked Then
            For i As Integer = 0 To UBound(GC.A_BCnt)
                GC.A_BCnt(i) = pConfig.A_BCnt(i)
            Next
        End If
        ' pflg 2 restores both ships and staff, and both IDs and positions.
        If chkFleetHensei.Checked Then FleetKansyutoBakuryouReset(2)
        If chkKantaiHaichi.Checked Then FleetAlloDReset(2)
        AMstSaiKeisan(-1)

        SaveCoTxt()
        Save_ADat()
        Save_IcDat()
        Save_SDat()
        SaveffiFD()
        SaveffiAlloD()
        ' With no control box shown, this button is how the dialog closes.
        Me.Dispose()

    End Sub
End Class
