/*
 * Runs the built program, checks that it prints the DO pattern, presses a key, checks that the DI
 * lines read back the same pattern, then ends it with ESC. It also expects exit code 0, no "Error"
 * on stdout and the pattern on stderr.
 */
using Xunit;

public class Pci2326Tests
{
    const string Exe = "003_Sys/cs/bin/Debug/net48/Sys003.Cs.exe";

    [Fact]
    public void SetsTheDoPatternAndReadsItBackOnTheDiLinesUntilEsc()
    {
        using (var run = new Run(Exe))
        {
            var seen = run.WaitFor("Press any key to continue get DI...");
            // i % 2 == 1 makes the odd lines DO1, DO3, DO5 and DO7 SET and the even ones RESET.
            for (var i = 0; i < 8; i++)
                Assert.Contains("DO" + i + " = " + (i % 2 == 1 ? "SET" : "RESET"), seen);
            run.Type("x");
            seen = run.WaitFor("Press ESC to quit");
            for (var i = 0; i < 8; i++)
                Assert.Contains("DI" + i + " = " + (i % 2 == 1 ? "On" : "Off"), seen);
            run.Type("\x1b");
            Assert.Equal(0, run.Exit());
            Assert.DoesNotContain("Error", run.Output);
            Assert.Contains("DO0=0 DO1=1 DO2=0 DO3=1 DO4=0 DO5=1 DO6=0 DO7=1", run.Errors);
        }
    }
}
