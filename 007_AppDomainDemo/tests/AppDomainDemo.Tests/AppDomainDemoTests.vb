''' <summary>
''' Runs the built AppDomainDemo.exe under mono as a child process and reads all of its standard
''' output before waiting for exit. Then it checks the exit code and the report from the "-----
''' AppDomain Data" line on: the friendly name, the loaded-assemblies heading listing mscorlib and
''' the program itself, and the end marker.
''' </summary>
Public Class AppDomainDemoTests

    <Fact>
    Public Sub PrintsTheCurrentDomainData()
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AppDomainDemoTests).Assembly.Location), "AppDomainDemo.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
            Dim body As String = output.Substring(output.IndexOf("----- AppDomain Data"))
            Assert.Contains("FriendlyName = AppDomainDemo.exe", body)
            Assert.Contains("Assemblies loaded in current domain", body)
            Assert.Contains("  mscorlib, Version=", body)
            Assert.Contains("  AppDomainDemo, Version=", body)
            Assert.Contains("----- End of AppDomain Data", body)
        End Using
    End Sub

End Class
