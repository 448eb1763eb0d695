Public Class StartTests
    <Fact>
    Public Sub SignInFillsTheLocalTablesFromTheServer()
        SignInOwner()
        Assert.Equal(1, vUserID)
        Assert.Equal(1000.0, vBalance)
        Assert.Equal(2L, Value("Select Count(*) As n From users Where ownerid=1 And username In ('ravi','meena')", "n"))
        Assert.Equal(2L, Value("Select Count(*) As n From campaign", "n"))
        Assert.Equal("Dealers", Value("Select * From groups Where groupid=2", "groupname"))
    End Sub
End Class
