// cprb run as a user runs it: `mono cprb.exe …` from the test's output folder, where the build
// puts cprb.exe and PrbScripts.vbs. cprb writes its temp files beside itself, so these tests run
// one at a time (one class, one collection). The robot is the HidLibrary stand-in: a folder of
// device files named by HID_DEVICES. Compiling needs stubs/ (cscript) on PATH.
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

namespace CprbTests
{
    public class CprbTests
    {
        /// <summary>
        /// Folder of the test assembly, holding cprb.exe and PrbScripts.vbs; relative .prblang
        /// names given to cprb are resolved here.
        /// </summary>
        static readonly string Bin = AppDomain.CurrentDomain.BaseDirectory;
        const string Device = "2431_0311_a";

        static string NewFolder() {
            string path = Path.Combine(Path.GetTempPath(), "cprb-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(path);
            return path;
        }

        /// <summary>
        /// Each name becomes an empty device file, and names starting with 2431_0311 count as
        /// robots. With no names, the folder holds no robot.
        /// </summary>
        static string Devices(params string[] names) {
            string folder = NewFolder();
            foreach (string name in names) File.WriteAllText(Path.Combine(folder, name), "");
            return folder;
        }

        /// <summary>
        /// Standard output of the latest Cprb run, for assertions on printed text.
        /// </summary>
        static string output;

        static int Cprb(string devices, params string[] args) {
            var info = new ProcessStartInfo("mono", "\"" + Path.Combine(Bin, "cprb.exe") + "\" " + string.Join(" ", args.Select(a => "\"" + a + "\""))) {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardInput = true,
            };
            // Lets the backslash-joined paths that cprb builds resolve under Mono.
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            info.EnvironmentVariables["HID_DEVICES"] = devices;
            using (Process process = Process.Start(info)) {
                // Closing stdin at once means no run can wait on a typed answer, so error paths
                // are driven with /s.
                process.StandardInput.Close();
                output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                return process.ExitCode;
            }
        }

        static string Script(string text) {
            string path = Path.Combine(NewFolder(), "robot.prbs");
            File.WriteAllText(path, text);
            return path;
        }

        /// <summary>
        /// Pads to the 127 lines LogReader requires, filling unused words with FFFFFFFF.
        /// </summary>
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
            // Word i repeats i in all four bytes, for example "07070707" for i = 7, so the report
            // contents show which words each one carries.
            string[] code = Enumerable.Range(0, 127).Select(i => ((uint)i * 0x01010101u).ToString("X8")).ToArray();
            string file = Path.Combine(NewFolder(), "hand.prblang");
            File.WriteAllLines(file, code);
            string devices = Devices(Device);

            Assert.Equal(0, Cprb(devices, file, "/t"));

            string[] reports = File.ReadAllLines(Path.Combine(devices, Device));
            // 16 blocks plus the closing report, each written twice.
            Assert.Equal(34, reports.Length);
            Assert.StartsWith("000100002000000000" + string.Concat(code.Take(7)), reports[0]);
            // reports[31] is the second copy of the 16th report, at address 0x1E0 (480), carrying
            // words 119..126.
            Assert.StartsWith("0001E00120" + string.Concat(code.Skip(119)), reports[31]);
            for (int i = 0; i < 34; i += 2) Assert.Equal(reports[i], reports[i + 1]);
            Assert.StartsWith("0008000000", reports[33]);
        }

        [Fact]
        public void TransferErrors() {
            // Written into Bin because cprb resolves relative names against its own folder.
            File.WriteAllLines(Path.Combine(Bin, "bad.prblang"), Enumerable.Repeat("0102XY04", 127));
            Assert.Equal(8, Cprb(Devices(Device), "bad.prblang", "/t", "/s"));
            File.WriteAllLines(Path.Combine(Bin, "short.prblang"), Code().Take(126));
            Assert.Equal(8, Cprb(Devices(Device), "short.prblang", "/t", "/s"));
            Assert.Equal(4, Cprb(Devices(Device), "missing.prblang", "/t", "/s"));
            File.WriteAllLines(Path.Combine(Bin, "good.prblang"), Code());
            // With no robot and /s, the run ends in RetryConfirm with 1; with two robots and /s,
            // it ends with 8.
            Assert.Equal(1, Cprb(Devices(), "good.prblang", "/t", "/s"));
            Assert.Equal(8, Cprb(Devices(Device, "2431_0311_b"), "good.prblang", "/t", "/s"));
        }

        [Fact]
        public void CompileWritesBothPartsPadded() {
            string script = Script("' two parts\r\nMotor 100, -100\r\nWait 1000\r\nRepeat\r\nMotor -1, 1\r\nWait 300\r\n");

            Assert.Equal(0, Cprb(Devices(), script, "/b"));

            // 0x64 = 100, 0x9C is -100 as a signed byte, and 0x03E8 = 1000. After Repeat, the
            // second part starts at word 63, byte 4 + 252 = 256, the high-byte-1 region. 0x012C =
            // 300.
            string[] expected = Code("01649C00", "0203E800");
            expected[63] = "01FF0100";
            expected[64] = "02012C00";
            // The /b output keeps only the script's base name and is found beside cprb.exe.
            Assert.Equal(expected, File.ReadAllLines(Path.Combine(Bin, "robot.prblang")));
        }

        [Fact]
        public void CompileAndTransferSendsTheCodeAndDeletesTheTemporaryFile() {
            string devices = Devices(Device);

            Assert.Equal(0, Cprb(devices, Script("Motor 10, 20\nWait 2\n"), "/s"));

            // The header and four zero bytes are followed by Motor 10, 20 as 01 0A 14 00, Wait 2
            // as 02 00 02 00, then padding words.
            Assert.StartsWith("000100002000000000010A1400" + "02000200" + "FFFFFFFF", File.ReadAllLines(Path.Combine(devices, Device))[0]);
            Assert.False(File.Exists(Path.Combine(Bin, "temp.prblang")));
        }

        [Fact]
        public void CompileErrors() {
            Assert.Equal(2, Cprb(Devices(), Script("Motor 1,\n"), "/b"));
            // 64 one-word Wait lines, one more than the 63 words before the second part starts,
            // are expected to fail with 2.
            Assert.Equal(2, Cprb(Devices(), Script(string.Concat(Enumerable.Repeat("Wait 1\n", 64))), "/b"));
            Assert.Equal(4, Cprb(Devices(), Path.Combine(NewFolder(), "none.prbs"), "/b"));
        }
    }
}
