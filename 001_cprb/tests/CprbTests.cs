// cprb run as a user runs it: `mono cprb.exe …` from the test's output folder, where the build
// puts cprb.exe and PrbScripts.vbs. cprb writes its temp files beside itself, so these tests run
// one at a time (one class, one collection). The robot is the HidLibrary stand-in: a folder of
// device files named by HID_DEVICES.
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

namespace CprbTests
{
    public class CprbTests
    {
        static readonly string Bin = AppDomain.CurrentDomain.BaseDirectory;
        const string Device = "2431_0311_a";

        static string NewFolder() {
            string path = Path.Combine(Path.GetTempPath(), "cprb-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(path);
            return path;
        }

        static string Devices(params string[] names) {
            string folder = NewFolder();
            foreach (string name in names) File.WriteAllText(Path.Combine(folder, name), "");
            return folder;
        }

        static string output;

        static int Cprb(string devices, params string[] args) {
            var info = new ProcessStartInfo("mono", "\"" + Path.Combine(Bin, "cprb.exe") + "\" " + string.Join(" ", args.Select(a => "\"" + a + "\""))) {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardInput = true,
            };
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            info.EnvironmentVariables["HID_DEVICES"] = devices;
            using (Process process = Process.Start(info)) {
                process.StandardInput.Close();
                output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                return process.ExitCode;
            }
        }

        static string[] Code(params string[] words) => Enumerable.Range(0, 127).Select(i => i < words.Length ? words[i] : "FFFFFFFF").ToArray();

        [Fact]
        public void NoArgumentsPrintHelp() {
            Assert.Equal(0, Cprb(Devices()));
            Assert.Contains("CPRB filepath [/p] [/s] [/b|/t]", output);
        }

        [Fact]
        public void CompileOnlyAndTransferOnlyAreRefused() {
            Assert.Equal(8, Cprb(Devices(Device), "x.prblang", "/b", "/t"));
        }

        [Fact]
        public void TransferSendsEachReportTwiceThenTheClosingReport() {
            string[] code = Enumerable.Range(0, 127).Select(i => ((uint)i * 0x01010101u).ToString("X8")).ToArray();
            File.WriteAllLines(Path.Combine(Bin, "hand.prblang"), code);
            string devices = Devices(Device);

            Assert.Equal(0, Cprb(devices, "hand.prblang", "/t"));

            string[] reports = File.ReadAllLines(Path.Combine(devices, Device));
            Assert.Equal(30, reports.Length);
            Assert.StartsWith("000100002000000000" + string.Concat(code.Take(7)), reports[0]);
            for (int i = 0; i < 30; i += 2) Assert.Equal(reports[i], reports[i + 1]);
            Assert.StartsWith("0008000000", reports[29]);
        }

        [Fact]
        public void TransferErrors() {
            File.WriteAllLines(Path.Combine(Bin, "bad.prblang"), Enumerable.Repeat("0102XY04", 127));
            Assert.Equal(8, Cprb(Devices(Device), "bad.prblang", "/t", "/s"));
            Assert.Equal(4, Cprb(Devices(Device), "missing.prblang", "/t", "/s"));
            File.WriteAllLines(Path.Combine(Bin, "good.prblang"), Code());
            Assert.Equal(1, Cprb(Devices(), "good.prblang", "/t", "/s"));
            Assert.Equal(8, Cprb(Devices(Device, "2431_0311_b"), "good.prblang", "/t", "/s"));
        }
    }
}
