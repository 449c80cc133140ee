Imports Xunit

Public Class EndpointTests

    <Fact>
    Public Sub ClientsTakeTheirUrlFromSettingsAndDropImplicitCredentialsWhenLeavingLocalhost()
        ' A new prod client starts on the localhost default with UseDefaultCredentials on. Moving
        ' to another localhost port keeps it on, but moving to any other host turns it off.
        Dim prod As New SFProd.Timbrado()
        Assert.Equal("http://localhost:8080/Timbrado", prod.Url)
        Assert.True(prod.UseDefaultCredentials)
        prod.Url = "http://localhost:9090/Timbrado"
        Assert.True(prod.UseDefaultCredentials)
        prod.Url = "http://example.invalid/Timbrado"
        Assert.False(prod.UseDefaultCredentials)

        ' The test client differs: an explicitly set True survives a move to a non-local host.
        Dim test As New TestSolucionFactible.Timbrado()
        Assert.Equal("http://localhost:8080/Timbrado", test.Url)
        test.UseDefaultCredentials = True
        test.Url = "http://example.invalid/Timbrado"
        Assert.True(test.UseDefaultCredentials)
    End Sub
End Class
