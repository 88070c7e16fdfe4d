/*
 * Launches a built exe under mono, with LD_LIBRARY_PATH set to stubs/lib, and collects stdout and
 * stderr through asynchronous line reads into locked buffers. A test then polls the output for
 * text, types keys on stdin and waits for the exit code. Dispose kills a process that is still
 * running.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;

/// <summary>Starts one of the built programs as its user does: mono, with the stand-ins of stubs/.</summary>
sealed class Run : IDisposable
{
    public static readonly string Root = FindRoot();
    readonly Process process;
    readonly StringBuilder output = new StringBuilder(), errors = new StringBuilder();

    static string FindRoot()
    {
        var dir = AppDomain.CurrentDomain.BaseDirectory;
        // Walks up the parent folders until one holds stubs; TrimEnd removes the trailing slash of
        // BaseDirectory, since GetDirectoryName("/a/b/") returns "/a/b" rather than "/a".
        while (!Directory.Exists(Path.Combine(dir, "stubs")))
            dir = Path.GetDirectoryName(dir.TrimEnd('/'));
        return dir;
    }

    public Run(string exe)
    {
        var start = new ProcessStartInfo("mono", Path.Combine(Root, exe))
        {
            UseShellExecute = false,
            RedirectStandardInput = true,
            RedirectStandardOutput = true,
            RedirectStandardError = true,
            StandardOutputEncoding = Encoding.UTF8,
        };
        start.EnvironmentVariables["LD_LIBRARY_PATH"] = Path.Combine(Root, "stubs", "lib");
        start.EnvironmentVariables["LANG"] = "C.UTF-8";
        process = Process.Start(start);
        // Lines arrive on other threads, so each append locks its builder, and the Output and
        // Errors getters take the same lock.
        process.OutputDataReceived += (s, e) => { lock (output) output.AppendLine(e.Data); };
        process.ErrorDataReceived += (s, e) => { lock (errors) errors.AppendLine(e.Data); };
        process.BeginOutputReadLine();
        process.BeginErrorReadLine();
    }

    public string Output { get { lock (output) return output.ToString(); } }
    public string Errors { get { lock (errors) return errors.ToString(); } }

    /// <summary>Waits until the program has printed text the given number of times in all.</summary>
    public string WaitFor(string text, int times = 1)
    {
        for (var clock = Stopwatch.StartNew(); ;)
        {
            // HasExited is read before the snapshot. Once it is true, the parameterless
            // WaitForExit lets the redirected readers drain, so the last count sees all output
            // before the loop gives up.
            var exited = process.HasExited;
            if (exited)
                process.WaitForExit();
            var seen = Output;
            var count = 0;
            // Counts non-overlapping matches by resuming past each one: "aa" in "aaa" counts once.
            for (var at = seen.IndexOf(text); at >= 0; at = seen.IndexOf(text, at + text.Length))
                count++;
            if (count >= times)
                return seen;
            // Gives up after 30 seconds, or once the program has ended without printing enough,
            // then throws with both streams attached.
            if (exited || clock.ElapsedMilliseconds > 30000)
                break;
            Thread.Sleep(20);
        }
        throw new Exception("never printed \"" + text + "\":\n" + Output + Errors);
    }

    public void Type(string keys)
    {
        process.StandardInput.Write(keys);
        process.StandardInput.Flush();
    }

    public int Exit()
    {
        // After the 30-second bounded wait, the parameterless call waits for the asynchronous
        // readers, so Output and Errors are complete for the assertions that follow.
        Assert(process.WaitForExit(30000), "the program did not end:\n" + Output);
        process.WaitForExit();
        return process.ExitCode;
    }

    static void Assert(bool ok, string why) { if (!ok) throw new Exception(why); }

    public void Dispose()
    {
        // Covers tests that fail before the program has ended.
        if (!process.HasExited)
            process.Kill();
        process.Dispose();
    }
}
