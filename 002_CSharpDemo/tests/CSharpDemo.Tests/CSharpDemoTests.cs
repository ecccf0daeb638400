/*
 * Runs CSharpDemo.exe and expects only "The result is 59", ignoring trailing whitespace.
 */
using Tests.Shared;
using Xunit;

public class CSharpDemoTests
{
    [Fact]
    public void PrintsTheSumOnOneLine()
    {
        Assert.Equal("The result is 59", ProgramRun.Output("CSharpDemo.exe").TrimEnd());
    }
}
