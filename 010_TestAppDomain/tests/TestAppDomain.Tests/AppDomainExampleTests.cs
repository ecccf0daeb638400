/*
 * Checks the example's output: its own domain's name comes first. Then each headed section must
 * show SecondDomain as the app name, a TestAppDomain assembly name as the exe name, and a numeric
 * thread ID.
 */
using Tests.Shared;
using Xunit;

public class AppDomainExampleTests
{
    [Fact]
    public void BothClassesReportTheSecondDomain()
    {
        string output = ProgramRun.Output("AppDomainExample.exe");
        Assert.Contains("Main domain: AppDomainExample.exe", output);
        string copied = output.Substring(output.IndexOf("----- AppDomainData (copied)"));
        string byReference = copied.Substring(copied.IndexOf("----- AppDomainData2 (by reference)"));
        foreach (string part in new[] { copied.Substring(0, copied.Length - byReference.Length), byReference })
        {
            Assert.Contains("AppName = SecondDomain", part);
            Assert.Contains("ExeName = TestAppDomain, Version=", part);
            Assert.Matches(@"ThreadID = -?\d+", part);
        }
    }
}
