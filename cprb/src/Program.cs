/*
 * Compiles a PrbScript text file into robot byte code by running it through cscript with a helper
 * VBScript, and sends that byte code to a USB HID robot. Main reads the switches and then takes
 * one of three paths: compile to a .prblang file (/b), send an existing .prblang file (/t), or
 * compile to temp.prblang beside the executable and send that. Sending reads hex lines of four
 * bytes each and packs 508 of the bytes into 16 address-tagged 37-byte blocks inside a 1024-byte
 * buffer. It then connects and writes 65-byte reports, followed by a closing report. EndJobs calls
 * Environment.Exit with the codes listed in the help text, so no call to it returns.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;
using System.Reflection;
using System.Text;
using HidLibrary;


namespace cprb
{
    class Program
    {
        /// <summary>
        /// Folder of the running assembly with a trailing backslash. temp.vbs, PrbScripts.vbs,
        /// temp.prblang and relative .prblang names are resolved against it, not against the
        /// current directory.
        /// </summary>
        private static string appPath = Directory.GetParent(Assembly.GetExecutingAssembly().Location).FullName + @"\";
        private static List<HidDevice> HidDeviceList;
        /// <summary>
        /// Set by connectPrb and null until then; EndJobs catches the failure that CloseDevice
        /// raises on null.
        /// </summary>
        private static HidDevice prbDevice;
        private static bool isPause = false;
        private static bool isBinout = false;
        private static bool isTrans = false;
        private static bool isSilent = false;


        static void Main(string[] args) {
            Console.WriteLine("\r\nCPRB.EXE\r\n--PrbScriptのコード変換と転送を行います。\r\n--Version 1.62\r\n");
            if (args.Length == 0) {
                Console.WriteLine("\r\n    ・ヘルプ\r\n\r\n    CPRB filepath [/p] [/s] [/b|/t]\r\n            filepath ... PrbScript スクリプトファイルのパスを指定します。\r\n            /p ... アプリケーションの終了にキー入力を要求します。\r\n            /s ... プロロボとの接続失敗時や複数接続時に確認を行いません。\r\n\r\n            /b ... filepathに指定したPrbScriptファイルをプロロボ用バイナリコードに変換したものを出力します。転送は行いません。\r\n            /t ... filepathに指定されたプロロボ用バイナリコードを転送します。/bで出力されるフォーマットのファイルを指定してください。\r\n            \r\n            実行時にはプロロボを接続してください。(/b除く)\r\n\r\n            また、CPRBは終了時に以下の終了コードを返します。\r\n            0 ... 正常に動作が終了しました。\r\n            1 ... プロロボとの接続に失敗しました。\r\n            2 ... スクリプトエラーが発生しました。\r\n            4 ... ファイル入出力で問題が発生しました。\r\n            8 ... その他の問題が発生しました。\r\n"
                    );
                Environment.Exit(0);
            }

            //引数の解析
            if (args.ToList().Where(a => a.ToLower() == "/p").ToList().Count > 0) isPause = true;
            // Switches are matched case-insensitively anywhere in args, while args[0] is always
            // taken as the file path.
            if (args.ToList().Where(a => a.ToLower() == "/b").ToList().Count > 0) isBinout = true;
            if (args.ToList().Where(a => a.ToLower() == "/t").ToList().Count > 0) isTrans = true;
            if (args.ToList().Where(a => a.ToLower() == "/s").ToList().Count > 0) isSilent = true;
            if(isBinout && isTrans) {
                Console.WriteLine("/bと/tは併用できません。");
                EndJobs(8);
            }


            if (isBinout) {
                // The output name keeps only the script's base name, so C:\work\robot.prbs becomes
                // robot.prblang with no folder when it is passed to the script.
                complie(args[0],Path.GetFileNameWithoutExtension(args[0]) + ".prblang");
                EndJobs(0);
            }

            // trans ends in EndJobs(0), so with /t the compile steps below never run.
            if (isTrans) trans(args[0]);

            // Removes any temp.prblang left by an earlier run, so that stale file cannot be sent
            // in place of this compile's output.
            delLangTemp(false);
            complie(args[0], "temp.prblang");
            trans("temp.prblang");

        }

        /// <summary>
        /// Reads byte code from appPath joined with filename, where Path.Combine keeps an absolute
        /// filename as is. It then builds the 1024-byte buffer, connects, writes, and exits with 0.
        /// </summary>
        static void trans(string filename) {
            //バイトコード読み込み
            List<byte> byteCodes = LogReader(Path.Combine(appPath, filename));
            // Deletes temp.prblang in the app folder whatever file was just read, including in /t
            // mode.
            delLangTemp(true);
            //バイトコード変換
            List<byte> data = new List<byte>();
            trans(data, byteCodes);
            //接続
            connectPrb();
            //書き込み
            write(data);
            EndJobs(0);
        }

        /// <summary>
        /// Wraps the script into a VBScript program and runs it under cscript, handing filename to
        /// it as the output name. Exits with 4 if a file cannot be read or written, and with 2 if
        /// cscript exits non-zero.
        /// </summary>
        static void complie(string prbPath, string filename) {
            string prbScriptTxt = "";
            //メイン読み込み
            try {
                // Code page 932 is Shift_JIS, so scripts must be saved in that encoding.
                StreamReader sr = new StreamReader(prbPath, Encoding.GetEncoding(932));
                prbScriptTxt = sr.ReadToEnd();
                sr.Close();
                sr.Dispose();
            }
            catch {
                Console.WriteLine("指定されたファイルを開けません。");
                EndJobs(4);
            }

            // The first line makes cscript load PrbScripts.vbs from appPath into the global scope,
            // so the user's statements can use what it defines; the appended RUN statement comes
            // after all of them.
            prbScriptTxt = "ExecuteGlobal WScript.CreateObject(\"Scripting.FileSystemObject\").OpenTextFile(\"" + appPath + "PrbScripts.vbs\", 1).ReadAll()\n" + prbScriptTxt + "\nRUN";


            //コードを変換して一時ファイル書き込み
            try {
                StreamWriter sw = new StreamWriter(new FileStream(appPath + "temp.vbs", FileMode.Create), Encoding.Default);
                sw.Write(prbScriptTxt);
                sw.Close();
                sw.Dispose();
            }
            catch {
                Console.WriteLine("一時ファイルを生成できませんでした。");
                EndJobs(4);
            }



            Process proc = new Process();
            proc.StartInfo.FileName = "cscript";
            // //I selects interactive mode and //Nologo suppresses the cscript banner.
            proc.StartInfo.Arguments = "\"" + appPath + "temp.vbs\" \"" + filename + "\" //I //Nologo";
            proc.StartInfo.CreateNoWindow = true;
            proc.StartInfo.UseShellExecute = false;

            proc.StartInfo.RedirectStandardOutput = true;
            proc.StartInfo.RedirectStandardError = true;
            proc.StartInfo.RedirectStandardInput = false;

            proc.Start();
            //出力を最後まで読み取る
            string resultsOut = proc.StandardOutput.ReadToEnd();
            string resultsError = proc.StandardError.ReadToEnd();

            //プロセス終了まで待機する
            proc.WaitForExit();


            Console.WriteLine(resultsOut);
            Console.WriteLine(resultsError);


            // Any non-zero cscript exit becomes exit code 2; the script's own output has already
            // been printed above.
            if (proc.ExitCode != 0) {
                Console.WriteLine("スクリプトエラーが発生しました。");
                EndJobs(2);
            }

            proc.Close();

            proc.Dispose();

        }

        /// <summary>
        /// Sends the buffer as 16 reports of 65 bytes, then a closing report. Each report is
        /// written up to five times, and the loop stops after the second success, so a responsive
        /// device receives every report twice. If all five writes fail, the user is asked to retry,
        /// the device is reconnected if gone, and the whole transfer restarts from the first
        /// report.
        /// </summary>
        static void write(List<byte> data) {
            Console.WriteLine("\n転送中です...");
            int count = 0;

            int timeout = 1;
            int MaxTrycount = 5;

            byte[] outdata = new byte[65];
            for (int i = 0; i < 16; i++) {
                // Windows advance by one 37-byte block but are 65 bytes long, so each also carries
                // the first 28 bytes of the next block or of the 0xFF padding. For example, i = 1
                // sends bytes 37..101, and i = 15 ends at byte 619.
                byte[] senddata = data.GetRange(count, 65).ToArray();

                bool[] results = new bool[MaxTrycount];
                bool isFirstFinished = false;
                for (int j = 0; j < MaxTrycount; j++) {
                    results[j] = prbDevice.Write(senddata, timeout);
                    if (results[j] && isFirstFinished) break;
                    if (results[j]) isFirstFinished = true;
                }
                // A single success out of five tries still counts as sent.
                if (!results.Any(n => n)) {
                    Console.WriteLine("\nプロロボへの転送に失敗しました。");
                    RetryConfirm();
                    if (!prbDevice.IsConnected) connectPrb();
                    write(data);
                    return;
                }


                // Keeps the last report so the closing report can reuse its tail.
                outdata = senddata;
                count += 65 - 28;
            }

            //最終転送
            //[0x00][0x08][0x00][0x00][0x00] 走り終わった
            bool isFirstFinished_ = false;
            // Only the first five bytes are replaced with 00 08 00 00 00; bytes 5..64 stay as they
            // were in the 16th report.
            outdata[0] = 0x00;
            outdata[1] = 0x08;
            outdata[2] = 0x00;
            outdata[3] = 0x00;
            outdata[4] = 0x00;
            bool[] results_ = new bool[MaxTrycount];
            for (int i = 0; i < MaxTrycount; i++) {
                results_[i] = prbDevice.Write(outdata, timeout);
                if (results_[i] && isFirstFinished_) break;
                if (results_[i]) isFirstFinished_ = true;
            }
            if (!results_.Any(n => n)) {
                Console.WriteLine("\nプロロボへの転送に失敗しました。");
                RetryConfirm();
                if (!prbDevice.IsConnected) connectPrb();
                // A failure here also resends everything from the first report.
                write(data);
                return;
            }

            Console.WriteLine("\nプロロボへの転送に成功しました。");
        }


        /// <summary>
        /// Consumes exactly 127 × 4 = 508 code bytes: 28 in the first block plus 15 × 32 in the
        /// rest, which is why LogReader requires at least 508. Every block is a header
        /// [0x00][0x01][address low][address high][length 32] followed by 32 bytes, 37 bytes in
        /// all.
        /// </summary>
        static void trans(List<byte> data, List<byte> byteCodes) {
            int bCnt = 0;

            //データの追加
            //Start
            data.Add(0x00);
            // The first block covers addresses 0..31: the header for address 0x0000, four zero
            // bytes, then the first 28 code bytes.
            data.Add(0x01);
            data.Add(0x00);
            data.Add(0x00);
            data.Add(0x20);
            data.Add(0x00);
            data.Add(0x00);
            data.Add(0x00);
            data.Add(0x00);

            for (int i = 0; i < 28; i++) {
                data.Add(byteCodes[bCnt]);
                bCnt++;
            }
            // Gives addresses 32, 64, …, 224 with high byte 0. After the seventh block the byte
            // wraps to 0, and it is reset below anyway.
            byte address = 32;
            //32-256
            //loop OFF
            //[0x00][0x01][0x20][0x00][0x20] 37
            for (int i = 0; i < 7; i++) {
                data.Add(0x00);
                data.Add(0x01);
                data.Add(address);
                data.Add(0x00);
                data.Add(32);

                for (int j = 0; j < 32; j++) {
                    data.Add(byteCodes[bCnt]);
                    bCnt++;
                }
                address += 32;
            }

            //256-496
            //loop ON
            //[0x00][0x01][0x00][0x01][0x20] 37
            address = 0;
            for (int i = 0; i < 8; i++) {
                data.Add(0x00);
                data.Add(0x01);
                data.Add(address);
                data.Add(0x01);
                data.Add(32);

                for (int j = 0; j < 32; j++) {
                    data.Add(byteCodes[bCnt]);
                    bCnt++;
                }
                address += 32;
            }

            //一応終わりを255で埋める
            data.AddRange(Enumerable.Repeat((byte)0xff, 1024 - data.Count));
        }

        /// <summary>
        /// Looks for vendor 0x2431, product 0x0311. If none is found it prompts through
        /// RetryConfirm (with /s it exits 1) and searches again. If several are found, /s exits 8;
        /// otherwise the user picks an index.
        /// </summary>
        static void connectPrb() {
            HidDeviceList = HidDevices.Enumerate(0x2431, 0x0311).ToList();
            if (HidDeviceList.Count <= 0) {
                Console.WriteLine("\nプロロボが見つかりません。");
                RetryConfirm();
                connectPrb();
                return;
            }
            if (HidDeviceList.Count == 1) prbDevice = HidDeviceList[0];
            else if (isSilent) {
                Console.WriteLine("デバイスが複数検出されました。/sが有効になっていたためプログラムを終了します。");
                EndJobs(8);
            }
            else {
                chooseDevice();
                // Asks again until a number within 0..Count-1 is typed; any other input repeats
                // the question.
                void chooseDevice() {
                    Console.Write("\nデバイスが複数検出されました。接続するデバイス番号を入力してください。\n接続するデバイス番号(0~" + (HidDeviceList.Count - 1).ToString() + "):");
                    if (int.TryParse(Console.ReadLine(), out int devNum)) {
                        if (devNum <= HidDeviceList.Count - 1 && devNum >= 0) {
                            prbDevice = HidDeviceList[devNum];
                        }
                        else chooseDevice();
                    }
                    else chooseDevice();

                }

            }

            Console.WriteLine("\nプロロボとの接続に成功しました。");


        }



        static void delLangTemp(bool isMsg) {
            try {
                // File.Delete does not throw for a missing file, so only a real failure, such as a
                // locked file, reaches the catch.
                File.Delete(appPath + "temp.prblang");
            }
            catch {
                if (isMsg) Console.WriteLine("\n一時プロロボ用バイナリコード（temp.prblang）の削除に失敗しました。手動で削除してください。");
                return;
            }
        }

        /// <summary>
        /// Each line must begin with eight hex digits, read as four bytes in order; for example,
        /// "01649C00" gives 0x01, 0x64, 0x9C, 0x00. Text after them is ignored. A shorter line or a
        /// non-hex digit exits with 8, and an unopenable file exits with 4.
        /// </summary>
        static List<byte> LogReader(string path) {
            List<byte> data = new List<byte>();
            StreamReader sr = null;
            try {
                sr = new StreamReader(path);
            }
            catch {
                Console.WriteLine("\nプロロボ用バイナリコードの読み込みに失敗しました。");
                delLangTemp(false);
                EndJobs(4);
            }
            while (!sr.EndOfStream) {
                string line = sr.ReadLine();
                try {
                    data.Add(Convert.ToByte(line.Substring(0, 2), 16));
                    data.Add(Convert.ToByte(line.Substring(2, 2), 16));
                    data.Add(Convert.ToByte(line.Substring(4, 2), 16));
                    data.Add(Convert.ToByte(line.Substring(6, 2), 16));
                }
                catch {
                    Console.WriteLine("\nプロロボ用バイナリコードが不正です。");
                    delLangTemp(true);
                    EndJobs(8);
                }
            }
            // Fewer than 127 lines is rejected because trans(data, byteCodes) reads exactly 508
            // bytes; any further lines are read but never sent.
            if (data.Count < 127 * 4) {
                Console.WriteLine("\nプロロボ用バイナリコードが不正です。");
                delLangTemp(true);
                EndJobs(8);
            }
            try {
                sr.Close();
                sr.Dispose();
            }
            catch {

            }
            return data;
        }

        /// <summary>
        /// Closes the device, waits for a key under /p, then terminates the process, so code after
        /// a call to this never runs.
        /// </summary>
        static void EndJobs(short exitCode) {
            try {
                prbDevice.CloseDevice();
            }
            catch {

            }
            
            if (isPause) {
                Console.Write("\n終了するには何かキーを押してください...");
                Console.ReadKey();
            }
            Environment.Exit(exitCode);
        }

        static void RetryConfirm() {
            // With /s there is no prompt and the run ends with 1. Y or y returns so the caller can
            // retry, N or n exits with 1, and any other key asks again.
            if (isSilent) EndJobs(1);
            Console.Write("\n再試行しますか(Y|N):");
            string res = Console.ReadKey().KeyChar.ToString();
            if (res.ToUpper() == "Y") {
                return;
            }
            if (res.ToUpper() == "N") {
                EndJobs(1);
                return;
            }
            RetryConfirm();
        }
    }
}
