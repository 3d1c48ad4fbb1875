''' <summary>The strategy hub f_10First and the screens that only it opens (issue 4).</summary>
Public Class HubTests
    <Fact>
    Public Sub ANewGameReachesTheHub()
        Run(Sub()
                NewGame()
                Assert.Equal("A0003", GC.PCUID)
            End Sub)
    End Sub
End Class
