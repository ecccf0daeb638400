''' <summary>
''' Runs the shared sample-service tests against sample 009's Converter.asmx through the
''' MoneyConverterSite fixture, and adds one SOAP check. EuroToDollar turns 100 into 90 and
''' DollarToEuro turns 90 back into 100, so both calls use the same factor of 0.9.
''' </summary>
Public Class MoneyConverterSite
    Inherits WebSite
    Public Sub New()
        MyBase.New("009", "Converter.asmx")
    End Sub
End Class

Public Class MoneyConverterTests
    Inherits SampleServiceTests
    Implements IClassFixture(Of MoneyConverterSite)
    Private ReadOnly site As WebSite

    Public Sub New(site As MoneyConverterSite)
        MyBase.New(site, "http://services.example/", 1, "SampleUserThree", "x", "SampleUserOne", "<PASSWORD_1>", "SampleUserTwo", "<PASSWORD_2>")
        Me.site = site
    End Sub

    <Fact>
    Public Sub ConverterConvertsAtNinetyCents()
        site.Soap("Converter.asmx", "http://services.example/", "EuroToDollar", "<amount>100</amount>")
        Assert.Equal(90D, CDec(site.Value("EuroToDollarResult")))
        site.Soap("Converter.asmx", "http://services.example/", "DollarToEuro", "<amount>90</amount>")
        Assert.Equal(100D, CDec(site.Value("DollarToEuroResult")))
    End Sub
End Class
