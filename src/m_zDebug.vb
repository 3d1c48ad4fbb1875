''' <summary>
''' Times code sections and names methods for debug output. sTim stores Environment.TickCount in the
''' shared Debug_tim, and eTim subtracts it to write a timestamped line with the elapsed
''' milliseconds. Each eTim must therefore follow its own sTim, and only one timing can run at a
''' time. GetMethodName builds a fresh stack trace in which frame 0 is itself, so ThisMethod returns
''' its direct caller as Class.Method and CallerMethod returns that caller's caller.
''' </summary>
Module m_zDebug
    '-------------------------------------------------------------------------------
    '  デバッグ用ルーチン
    '-------------------------------------------------------------------------------

#Const Debug_mode = "X"

    Public Debug_tim As Long

    Private Const RepCnt As Integer = 10   '計測時平均を取る場合、この回数ループ
    Private Const RepMul As Integer = 100   '計測時平均を取る場合、この値で除する

    Public Sub sTim(Optional ByVal P_Name As String = "")
        Debug_tim = Environment.TickCount
    End Sub

    Public Sub eTim(Optional ByVal P_Name As String = "")
        Dim elapsed As Long = Environment.TickCount - Debug_tim
        Debug.WriteLine(Now & ": " & P_Name & ": " & elapsed & "ミリ秒")
    End Sub

    Public Function GetMethodName(ByVal i As MethodLocation) As Object
        Dim className As String
        Dim methodText As String
        Dim methodName As String
        Dim st As New StackTrace()
        className = st.GetFrame(i).GetMethod().ReflectedType.Name
        methodName = st.GetFrame(i).GetMethod().Name
        methodText = String.Format("{0}.{1}", className, methodName)
        Return methodText
    End Function

    Public Enum MethodLocation As Integer
        ThisMethod = 1
        CallerMethod = 2
    End Enum

End Module
