Public Class Smoke
    <Fact>
    Public Sub Hash()
        Assert.Equal("ISMvKXpXpadDiUoOSoAfww==", WorkDay.cmnFunc.GenerateHash("admin"))
    End Sub
End Class
