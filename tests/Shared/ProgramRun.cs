/*
 * Runs a program from the test assembly's folder under mono and returns what it wrote to standard
 * output, throwing if the exit code is not zero.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace Tests.Shared
{
    // Runs a console program of the test's output folder under Mono, as its README start does.
    public static class ProgramRun
    {
        public static string Output(string exeName)
        {
            string exe = Path.Combine(Path.GetDirectoryName(typeof(ProgramRun).Assembly.Location), exeName);
            var info = new ProcessStartInfo("mono", "\"" + exe + "\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                WorkingDirectory = Path.GetDirectoryName(exe)
            };
            using (Process p = Process.Start(info))
            {
                // Output is read to the end before waiting, so a program that fills the pipe
                // cannot stall WaitForExit.
                string output = p.StandardOutput.ReadToEnd();
                p.WaitForExit();
                if (p.ExitCode != 0) throw new Exception(exeName + " exited with " + p.ExitCode + ": " + output);
                return output;
            }
        }
    }
}
