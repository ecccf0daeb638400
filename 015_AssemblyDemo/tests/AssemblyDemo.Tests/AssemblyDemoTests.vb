''' <summary>
''' Starts AssemblyDemo.exe from the test assembly's folder under mono, with input and output
''' redirected. It checks the first and third output lines and skips the second. It then checks that
''' the program still waits after one second and exits within thirty seconds of an empty line.
''' </summary>
Public Class AssemblyDemoTests

    <Fact>
    Public Sub PrintsTestAssemblyNameThenEndsOnEnter()
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AssemblyDemoTests).Assembly.Location), "AssemblyDemo.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardInput = True
        Using p As Process = Process.Start(info)
            Assert.StartsWith("FULLNAME = TestAssembly, Version=", p.StandardOutput.ReadLine())
            p.StandardOutput.ReadLine()
            Assert.Equal(">>> Press Enter to terminate the program <<<", p.StandardOutput.ReadLine())
            Assert.False(p.WaitForExit(1000))
            p.StandardInput.WriteLine()
            Assert.True(p.WaitForExit(30000))
        End Using
    End Sub

End Class
