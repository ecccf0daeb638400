Imports System.Configuration

Module MainModule
    Sub Main()
        TestExternalAssembly()

        Console.WriteLine("")
        Console.WriteLine(">>> Press Enter to terminate the program <<<")
        ' Blocks until Enter is pressed, so a console window opened only for this run keeps the
        ' output visible.
        Console.ReadLine()
    End Sub

    Sub TestExternalAssembly()
        ' The external library must be present at run time, or this call fails.
        Dim objInfo As New TestAssembly.VersionInfo

        Console.WriteLine(objInfo.Description)
    End Sub

    Sub TestApplicationSettings()
        ' Ensure that the corresponding config file is loaded, and has one or 
        ' more keys specified.
        Dim Settings As Specialized.NameValueCollection = ConfigurationSettings.AppSettings
        Dim strKey As String
        Dim intTimeout As Integer

        ' Retrieve and display all of the settings.
        For Each strKey In Settings.AllKeys
            ' Doubled quotes print literal quote marks around each key and value.
            Console.WriteLine("Key=""{0}""  Value=""{1}""", strKey, Settings.Get(strKey))
        Next

        ' Retrieve a specific setting (by the name of a known key) and convert it
        ' to the appropriate data type.
        intTimeout = CInt(Settings.Item("Timeout"))
    End Sub

End Module
