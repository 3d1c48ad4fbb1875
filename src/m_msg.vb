''' <summary>
''' Holds shared message-window data: line-message structures, the MsgPara record kept in fMsgP, and
''' message ID constants. getOpeID picks an entry from OpeAi inside the block that belongs to one
''' side. f_MsgHaichi places the fMsg window at one of eight spots around a form, then shows the
''' text through Show_fMsg.
''' </summary>
Module m_msg

    Public Const C_Juuyou As Integer = 1

    Public MsgTuL() As T_LineMsgGazo
    Public MsgL() As T_LineMsg

    Public Structure T_LineMsg
        Public mStr As String   'Line1
        Public mAdID As Integer
    End Structure
    Public Structure T_LineMsgGazo
        Public GazoFile As String
        Public mStr As String   'Line1
        Public mAdID As Integer
        Public mID As String
    End Structure

    Public msg_SelS As Integer    '選択の開始番号
    Public msg_Ici As Integer
    Public msg_JID As Integer

    Public Structure MsgPara
        Public msgStr As String
        Public msgAID As Long
        Public msgSide As Integer
        Public DispBu As Integer
        Public rOkFlg As Integer
        Public DispID As Integer
        Public rNum As Long
        Public Gazofile As String
        Public GazoBy As Single
        Public AdGazoFile As String
        Public JuuyouID As Integer
    End Structure
    Public fMsgP As MsgPara
    Public Const C_ms100 As Integer = 100
    Public Const C_ms101 As Integer = 101
    Public Const C_ms102 As Integer = 102
    Public Const C_ms120 As Integer = 120
    Public Const C_ms121 As Integer = 121
    Public Const C_Lms200 As Integer = 200
    Public Const C_Ltu300 As Integer = 300
    Public tmpAi As Integer

    Public buOkLT As vXyz

    ''' <summary>
    ''' OpeAi holds side 0's OpeCnt(0) entries first, then side 1's. With counts 3 and 2, side 0
    ''' spans indices 0–2 and side 1 spans 3–4. pSide must be 0 or 1, since per has only those two
    ''' elements.
    ''' </summary>
    Public Function getOpeID(pSide As Integer) As Long
        Dim per(1) As persentArr
        per(0).st = 0
        per(0).ed = OpeCnt(0) - 1
        per(1).st = OpeCnt(0)
        per(1).ed = OpeCnt(0) + OpeCnt(1) - 1
        ' rRndCI gets the width of the chosen block as its first argument and the block's start
        ' index as its second.
        Dim R As Long = rRndCI(per(pSide).ed - per(pSide).st, per(pSide).st)
        getOpeID = OpeAi(R)
    End Function

    Public Sub f_MsgHaichi(pform As System.Windows.Forms.Form, pStr As String, Optional pDispBu As Integer = 2, Optional pflg As Integer = 0)

        Dim pt As vXyz

        pt.x = fMsg.Left
        pt.y = fMsg.Top

        ' pflg goes clockwise from bottom centre: 0 bottom-centre, 1 bottom-left, 2 middle-left, 3
        ' top-left, 4 top-centre, 5 top-right, 6 middle-right, 7 bottom-right. Any other value
        ' keeps fMsg where it is. With pform.Left 100, Width 800 and fMsg.Width 300, pflg 0 gives
        ' x = 100 + 250 = 350.
        Select Case pflg
            Case 0, 4
                pt.x = pform.Left + (pform.Width - fMsg.Width) * 0.5
            Case 1, 2, 3
                pt.x = pform.Left + winSa.x
            Case 5, 6, 7
                pt.x = pform.Left + pform.Width - fMsg.Width - winSa.x
        End Select

        Select Case pflg
            Case 0, 1, 7
                pt.y = pform.Top + pform.Height - fMsg.Height - winSa.y
            Case 2, 6
                pt.y = pform.Top + (pform.Height - fMsg.Height) * 0.5
            Case 3, 4, 5
                pt.y = pform.Top + winSa.y
        End Select

        fMsg.Left = pt.x
        fMsg.Top = pt.y
        ' Manual makes the show use the Left and Top set above. CenterScreen is restored
        ' afterwards, so fMsg is left set to centre itself for other callers.
        fMsg.StartPosition = FormStartPosition.Manual
        Call Show_fMsg(pStr, pDispBu, 0, -1, -1, "001", 0, "", 1, "")
        fMsg.StartPosition = FormStartPosition.CenterScreen

    End Sub

End Module
