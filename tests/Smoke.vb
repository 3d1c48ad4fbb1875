Public Class Smoke
    <Fact>
    Public Sub Builds()
        Assert.Equal(3, CInt(iAI.Brs))
    End Sub
End Class
