' Plays sound effects and looping background music from files under relative paths. Effects go
' through se_Qui or SePlayBef_Bef, which build a .wav path and pass it to SePlay. SePlay keeps a
' single SoundPlayer in the shared player field and stops the old one before starting a new one.
' Music goes through mu_Qui and MuPlay, which drive the Windows MCI string interface under one
' shared alias, so MuStop must close the old track before another can be opened. Both paths check
' the file with DirChk first. GC.SEflg or GC.BGMflg = 1 mutes them only while f_00Title is hidden.
Imports System.Media

Imports System.Runtime.InteropServices
Imports System.Text

Module m_Music
    Public player As SoundPlayer = Nothing            'waveファイルプレーヤー
    Public aliasName As String = "MediaFile"        '名前
    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point. Every call here passes no buffer
    ''' and size 0, because only the return code is read, and 0 means success.
    ''' </summary>
    Public Declare Auto Function mciSendString Lib "winmm.dll" Alias "mciSendString" _
        (ByVal command As String,
        ByVal buffer As StringBuilder,
        ByVal bufferSize As Integer,
        ByVal hwndCallback As IntPtr) As Integer

    ''' <summary>
    ''' Each code is pasted into a file name by se_Qui, so C_se_Charin plays se/se1000.wav and the
    ''' two-digit C_se_Kata plays se/se01.wav.
    ''' </summary>
    Public Const C_se_pi As String = "001"
    Public Const C_se_Kata As String = "01"
    Public Const C_se_Buu As String = "002"
    Public Const C_se_Sya As String = "301"
    Public Const C_se_Kati As String = "302"
    Public Const C_se_Pirin As String = "303"
    Public Const C_se_Pyuriri As String = "401"
    Public Const C_se_Pyui As String = "402"
    Public Const C_se_Pirariin As String = "403"
    Public Const C_se_Pyurarin As String = "404"
    Public Const C_se_Pirarin As String = "405"
    Public Const C_se_Pirorin As String = "406"

    Public Const C_se_Gasyan As String = "501"

    Public Const C_se_Zazaza As String = "502"
    Public Const C_se_Syakiin As String = "900"
    Public Const C_se_Giiin As String = "901"
    Public Const C_se_Kyasyan As String = "902"
    Public Const C_se_Kyasyaan As String = "903"
    Public Const C_se_Charin As String = "1000"

    Public Const C_se_Beam As String = "2200"
    Public Const C_se_Missile As String = "2201"

    Public Sub se_Kata()
        se_Qui(C_se_Kata)
    End Sub


    Public Sub se_pi()
        se_Qui(C_se_pi)
    End Sub

    Public Sub se_Sya()
        se_Qui(C_se_Sya)
    End Sub

    Public Sub se_Kati()
        se_Qui(C_se_Kati)
    End Sub

    Public Sub se_Pirin()
        se_Qui(C_se_Pirin)
    End Sub
    Public Sub se_Pyui()
        se_Qui(C_se_Pyui)
    End Sub

    Public Sub se_Gasyan()
        se_Qui(C_se_Gasyan)
    End Sub

    Public Sub se_Charin()
        se_Qui(C_se_Charin)
    End Sub

    Public Sub se_Pirarin()
        se_Qui(C_se_Pirarin)
    End Sub

    Public Sub se_Buu()
        se_Qui(C_se_Buu)
    End Sub

    Public Sub SePlayBef_Bef(pStr As String, Optional pSnd As Integer = 1)
        ' And evaluates both sides with no short-circuit. While the title form is visible the
        ' sound plays whatever SEflg holds; the same rule holds in se_Qui.
        If GC.SEflg = 1 And f_00Title.Visible = False Then
            Exit Sub
        End If
        ' pStr is the whole file name stem, so "x" plays se/x.wav.
        SePlay("se/" & pStr & ".wav", pSnd)
    End Sub
    Public Sub se_Qui(pCon As String, Optional pSnd As Integer = 1)
        If GC.SEflg = 1 And f_00Title.Visible = False Then
            Exit Sub
        End If
        ' Codes get an "se" prefix, so C_se_pi plays se/se001.wav.
        SePlay("se/se" & pCon & ".wav", pSnd)
    End Sub
    Private Sub SePlay(ByVal waveFile As String, pSnd As Integer)
        If DirChk(waveFile) = False Then
            Exit Sub
        End If
        ' One effect at a time, as PlaySound gives on Windows: Mono plays each player on its own.
        SeStop()
        ' The new player stays in the shared field so the next SePlay or SeStop can stop and
        ' dispose it. Play returns at once while the sound goes on.
        player = New SoundPlayer(waveFile)
        player.Play()
    End Sub

    Public Sub SeStop()
        If Not IsNothing(player) Then
            player.Stop()
            player.Dispose()
            player = Nothing
        End If
    End Sub

    Public Function DirChk(pFileName) As Boolean
        DirChk = False
        ' Dir returns no name when nothing matches. Then a warning box shows the path, and the
        ' caller skips playback because the result is False.
        If Dir(pFileName) = "" Then
            MsgBox(pFileName & vbCrLf & "がありません。", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        DirChk = True
    End Function

    Public Sub mu_Qui(pCon As String, Optional pSnd As Integer = 1)
        ' As with effects, BGMflg = 1 mutes music only while the title form is hidden.
        If GC.BGMflg = 1 And f_00Title.Visible = False Then
            Exit Sub
        End If
        MuPlay("Music/m" & pCon & ".mp3")
    End Sub
    Public Sub MuPlay(ByVal pMp3File As String)
        If DirChk(pMp3File) = False Then
            Exit Sub
        End If

        ' Every MCI command uses aliasName, so the previous track must be closed before the alias
        ' can be opened again.
        MuStop()

        ' The path is quoted so names with spaces still parse. If open returns non-zero, nothing
        ' is played and the alias stays closed.
        Dim sb As String = "open """ + pMp3File + """ alias " + aliasName
        If mciSendString(sb, Nothing, 0, IntPtr.Zero) <> 0 Then
            Exit Sub
        End If
        ' repeat makes MCI loop the track until MuStop stops and closes it.
        sb = "play " + aliasName + " repeat"
        mciSendString(sb, Nothing, 0, IntPtr.Zero)
    End Sub

    Public Sub MuStop()
        '演奏停止
        Dim sb As String = "stop " + aliasName
        ' Return codes are ignored, so calling this when nothing is open only makes two failed
        ' commands.
        mciSendString(sb, Nothing, 0, IntPtr.Zero)
        sb = "close " + aliasName
        mciSendString(sb, Nothing, 0, IntPtr.Zero)
    End Sub

    Public Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Bit flags for sndPlaySound, meant to be combined with Or, such as SND_ASYNC Or SND_LOOP.
    ''' </summary>
    Public Const SND_SYNC As Integer = &H0
    Public Const SND_ASYNC As Integer = &H1
    Public Const SND_NODEFAULT As Integer = &H2
    Public Const SND_MEMORY As Integer = &H4
    Public Const SND_LOOP As Integer = &H8
    Public Const SND_NOSTOP As Integer = &H10

End Module
