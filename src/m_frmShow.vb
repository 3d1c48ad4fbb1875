''' <summary>
''' Starts the program and opens its forms. Main reads the message data and calls ReadCo on GC
''' twice, with 0 and then 1, before Application.Run starts the message loop with a new f_Pass form.
''' Most show helpers call the target form's StartSettei before showing it. Some show the form
''' modelessly with Show. Others show it modally through ShowDialog_Bef, which re-enables the other
''' forms afterwards. Show_fMsg fills fMsgP before setting up fMsg. The last helpers build file
''' paths and load them as a control's BackgroundImage.
''' </summary>
Module m_frmShow
    '汎用関数群
    Public Sub Main()
        Call ReadMsgData()

        'データファイルの読み込み
        Call ReadCo(GC, 0) '共通データ
        Call ReadCo(GC, 1) '一時ファイルとして

        'f_Passオブジェクトの呼び出し
        Application.Run(New f_Pass)
    End Sub

    ''''フォーム表示 各種WindowsFormの初期設定とshow
    Sub f_00Show()
        ' Show is modeless and returns at once.
        f_00Title.StartSettei()
        f_00Title.Show()
    End Sub
    Sub f_10Show()
        f_10First.StartSettei()
        f_10First.Show()
    End Sub
    Sub f_01Show()
        f_01Reset.StartSettei()
        ' This call returns only after the dialog has closed.
        ShowDialog_Bef(f_01Reset)

    End Sub
    Sub f_0Show()
        ' The list is shown only when its setup returns True; otherwise nothing opens.
        If f_0TList.f_0TListStartSettei = True Then
            ShowDialog_Bef(f_0TList)
        End If

    End Sub

    Sub f_11Show()
        f_11Hensei.StartSettei()
        ShowDialog_Bef(f_11Hensei)
    End Sub
    Sub f_12Show()
        f_12Assign.StartSettei()
        ShowDialog_Bef(f_12Assign)
    End Sub
    Sub f_13Show()
        f_13Placement.StartSettei()
        ShowDialog_Bef(f_13Placement)
    End Sub
    Sub f_14Show()
        f_14dispatch.StartSettei()
        ShowDialog_Bef(f_14dispatch)
    End Sub

    Sub f_15Show(pStID As Integer)
        f_15BStory.StartSettei(pStID)
        ShowDialog_Bef(f_15BStory)

    End Sub
    Sub f_18Show(Optional pTag As Integer = 0)
        f_18Board.StartSettei(pTag)
        ShowDialog_Bef(f_18Board)
    End Sub
    Sub f_19Show(Optional pAUI As String = "")
        f_19TMado.StartSettei(pAUI)
        ShowDialog_Bef(f_19TMado)
    End Sub

    Sub f_20Show()
        f_20Battle.StartSettei()
        f_20Battle.Show()
    End Sub

    Sub f_22Show()

        f_22MMap.StartSettei()
        f_22MMap.Show()
    End Sub

    Sub f_30Show()
        zf_30Assess.StartSettei()
        zf_30Assess.Show()
    End Sub
    Sub f_39Show()
        f_39Assesse2.StartSettei()
        f_39Assesse2.Show()
    End Sub
    Sub f_49Show()

        ' ShowDialog throws InvalidOperationException on a form that is already visible, so a
        ' visible form is left as it is. Unlike the other helpers, this one calls no StartSettei.
        If f_49Kakutoku2.Visible = True Then
            Exit Sub
        End If
        ShowDialog_Bef(f_49Kakutoku2)
    End Sub

    Sub f_50Show()
        f_50music.StartSettei()
        ShowDialog_Bef(f_50music)
    End Sub

    Sub f_900Show()
        jz_EditPeru.StartSettei()
        ShowDialog_Bef(jz_EditPeru)
    End Sub

    Sub l_mapEditShow()
        l_mapEdit.StartSettei()
        l_mapEdit.Show()
    End Sub

    ''' <summary>
    ''' Shows pForm as a modal dialog. The forms that were enabled before are enabled again after it,
    ''' also when the dialog ends by Dispose: Mono gives them back only on FormClosed.
    ''' </summary>
    Sub ShowDialog_Bef(pForm As Form)
        ' The snapshot is taken before ShowDialog disables the owner forms, so it holds the forms
        ' to restore afterwards.
        Dim rEn As New ArrayList
        For Each f As Form In Application.OpenForms
            If f.Enabled Then rEn.Add(f)
        Next
        pForm.ShowDialog()
        For Each f As Form In rEn
            ' Forms disposed while the dialog was open are skipped.
            If Not f.IsDisposed Then f.Enabled = True
        Next
    End Sub

    ''''メッセージフォーム　Start
    Sub Show_fMsg(pStr As String, Optional pDispBu As Integer = 2,
                    Optional pJuuyouID As Integer = 0, Optional pAdID As Integer = -1,
                   Optional pDispID As Integer = -1, Optional pSoundE As String = "001",
                   Optional pRelSide As Integer = 0,
                   Optional pGazo As String = "", Optional pGazoBy As Single = 1, Optional pAdGazo As String = "")

        ' fMsgP is filled first and fMsg_StartSettei runs after it, so every field is set when it
        ' runs.
        fMsgP.DispBu = pDispBu
        '表示判定
        fMsgP.msgStr = pStr
        fMsgP.msgAID = pAdID
        fMsgP.msgSide = GC.PSide
        ' When pRelSide is 1 the other side is used: a PSide of 0 gives 1, and 1 gives 0.
        If pRelSide = 1 Then
            fMsgP.msgSide = 1 - GC.PSide
        End If
        fMsgP.DispID = pDispID
        fMsgP.Gazofile = pGazo
        fMsgP.GazoBy = pGazoBy
        fMsgP.AdGazoFile = pAdGazo
        fMsgP.JuuyouID = pJuuyouID

        fMsg.fMsg_StartSettei()
        '220515
        If pSoundE <> "" Then
            Call se_Qui(pSoundE, 1)
        End If
        '220515
        If fMsg.Visible = False Then
            ShowDialog_Bef(fMsg)
        End If
    End Sub
    Sub f_EditListShow()
        f_Editlist.Startsettei()
        ShowDialog_Bef(f_Editlist)

    End Sub

    Sub f_EditAdShow()
        f_EditAd.StartSettei()
        ShowDialog_Bef(f_EditAd)

    End Sub

    Sub f_PassShow()
        ' f_Pass is shown modelessly without a StartSettei call.
        f_Pass.Show()
    End Sub

    ''@基盤部分 mMap共通で使う

    Sub BGaDraw_Bef(pFrm As Control, pFileName As String)
        ' For example, "sky" loads "BGa/sky.jpg", relative to the working directory.
        BGDraw(pFrm, "BGa/" & pFileName & ".jpg")
    End Sub
    Sub BGDraw(pObj As Control, pFileName As String)
        Dim oldImg As Image = pObj.BackgroundImage
        ' The old image is disposed only after the new one is assigned. If FromFile throws, the
        ' old image stays in place.
        pObj.BackgroundImage = Image.FromFile(pFileName)
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub

    'gif
    Sub GazoDraw(pFrm As Control, pFileName As String, pFileProp As String)
        Call GifDraw(pFrm, "Gazo", pFileName, pFileProp)
    End Sub
    Sub GifDraw(pFrm As Control, pFolderName As String, pFileName As String, pFileProp As String)
        ' For example, GazoDraw(frm, "a", "gif") loads "Gazo/a.gif".
        Call GDraw(pFrm, pFolderName & "/" & pFileName & "." & pFileProp)
    End Sub

    Sub GDraw(pObj As Control, pFileName As String)
        pObj.BackgroundImage = Image.FromFile(pFileName)
    End Sub

End Module
