/*
 * Presses a key to start the waveform output, waits for the transfer-rate line to appear twice,
 * and asserts that the sample count grew between the first two reports. A second key then ends the
 * program, which must exit with 0.
 */
using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

public class Pcie9310Tests
{
    const string Exe = "001_Sys/cs/bin/Debug/net48/Sys001.Cs.exe";

    [Fact]
    public void OutputsAfterAKeyAndReportsTheGrowingSampleCountUntilTheNextKey()
    {
        using (var run = new Run(Exe))
        {
            run.WaitFor("Press any key to start...");
            run.Type("x");
            run.WaitFor("Outputting voltage waveform");
            // WaitFor returns all output so far, so the regex sees every count printed up to now;
            // the assert message is that whole text.
            var seen = run.WaitFor("nTransRate=350000", 2);
            var acquired = Regex.Matches(seen, @"nSampsPerChanAcquired=(\d+)").Cast<Match>()
                .Select(m => ulong.Parse(m.Groups[1].Value)).ToList();
            Assert.True(acquired[1] > acquired[0], seen);
            run.Type("x");
            Assert.Equal(0, run.Exit());
            Assert.DoesNotContain("Error", run.Output);
        }
    }
}
