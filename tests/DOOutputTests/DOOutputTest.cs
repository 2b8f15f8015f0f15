using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using Xunit;

public class DOOutputTest : IDisposable
{
    readonly StringBuilder output = new StringBuilder();
    readonly Process program;
    int seen;

    public DOOutputTest()
    {
        // The stand-in module keeps its state in the current folder, so each test starts a fresh one.
        var start = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DOOutput.exe") + "\"")
        {
            WorkingDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName,
            UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true,
            StandardOutputEncoding = Encoding.UTF8
        };
        start.EnvironmentVariables["LANG"] = "C.UTF-8";
        program = Process.Start(start);
        program.OutputDataReceived += (sender, e) => { lock (output) output.AppendLine(e.Data); };
        program.BeginOutputReadLine();
    }

    public void Dispose()
    {
        if (!program.HasExited)
            program.Kill();
    }

    // Waits for text to appear after what was seen before. Mono reads ahead whatever stands on
    // the pipe, so an answer is written only once its prompt has appeared.
    void Expect(string text)
    {
        for (int waited = 0; waited < 10000; waited += 50)
        {
            lock (output)
            {
                int at = output.ToString().IndexOf(text, seen, StringComparison.Ordinal);
                if (at >= 0)
                {
                    seen = at + text.Length;
                    return;
                }
            }
            Thread.Sleep(50);
        }
        lock (output) Assert.Fail("no \"" + text + "\" in:\n" + output.ToString().Substring(seen));
    }

    void Answer(string prompt, string answer)
    {
        Expect(prompt);
        program.StandardInput.Write(answer);
        program.StandardInput.Flush();
    }

    [Fact]
    public void FindsTheModuleAndSetsEachMode()
    {
        Expect("检测到设备");
        Expect("IP地址为：127.0.0.1");
        Expect("连接成功");
        Expect("TCP端口为502");
        Expect("UDP端口为5001");

        Answer("请输入开关量输出通道数", "2\n");
        Answer("4.脉冲输出", "1\n");
        Answer("请设置DO的输出值", "1\n");
        Expect("设置成功");
        Answer("按ESC键退出", "x");

        Answer("请输入开关量输出通道数", "2\n");
        Answer("4.脉冲输出", "2\n");
        Answer("请设置延迟输出的时间", "100\n");
        Answer("请设置DO的输出值", "1\n");
        Expect("设置成功");
        Answer("按ESC键退出", "x");

        // All four channels, so that a last channel past them is refused.
        Answer("请输入开关量输出通道数", "4\n");
        Answer("4.脉冲输出", "4\n");
        Answer("请输入脉冲输出低电平宽度", "10\n");
        Answer("请输入脉冲输出高电平宽度", "20\n");
        Answer("按ESC键退出", "\x1b");

        Assert.True(program.WaitForExit(10000));
        Assert.Equal(0, program.ExitCode);
    }

    [Fact]
    public void FailsForMoreChannelsThanTheModuleHas()
    {
        Answer("请输入开关量输出通道数", "9\n");
        Answer("4.脉冲输出", "1\n");
        Expect("设置失败");
        Assert.True(program.WaitForExit(10000));
    }
}
