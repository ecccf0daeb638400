''' <summary>
''' Runs the shared SampleService tests against site 004's service, passing its namespace, level 2
''' for YetAnotherProtectedMethod and three name-and-password pairs.
''' </summary>
Public Class AdvancedWSSite
    Inherits WebSite
    Public Sub New()
        MyBase.New("004", "SampleService.asmx")
    End Sub
End Class

Public Class AdvancedWSTests
    Inherits SampleServiceTests
    Implements IClassFixture(Of AdvancedWSSite)

    Public Sub New(site As AdvancedWSSite)
        MyBase.New(site, "http://www.sampletests.example/", 2, "JohnRoe", "jrpwd", "JoeDoe", "jdpwd", "AnnSmith", "aspwd")
    End Sub
End Class
