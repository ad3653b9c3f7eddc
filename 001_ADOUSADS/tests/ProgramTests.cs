/*
 * Runs the built program as a separate process in a fresh temporary folder, gives it sample
 * scripts, and checks its console output and the OU.CSL archive it writes. Each test gets its own
 * folder, created in the constructor and deleted in Dispose. Run starts the program, sends one
 * line to standard input, reads all output and waits up to 60 seconds for it to exit.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using Xunit;

namespace ADOUSADS.Tests
{
    public class ProgramTests : IDisposable
    {
        /// <summary>
        /// A new Guid per instance keeps test folders from colliding, since xUnit builds a new
        /// instance for each test.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "adousads_" + Guid.NewGuid().ToString("N"));

        public ProgramTests() { Directory.CreateDirectory(dir); }

        /// <summary>
        /// The recursive delete also removes everything the program wrote.
        /// </summary>
        public void Dispose() { Directory.Delete(dir, true); }

        // Runs the built program as a user does, in the given working folder.
        static string Run(string workDir, params string[] args)
        {
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ADOUSADS.exe");
            // The Mono.Runtime type exists only under Mono; there the program runs through "mono",
            // with its path as the first argument.
            bool mono = Type.GetType("Mono.Runtime") != null;
            var psi = new ProcessStartInfo(mono ? "mono" : exe)
            {
                Arguments = (mono ? "\"" + exe + "\" " : "") + string.Join(" ", Array.ConvertAll(args, a => "\"" + a + "\"")),
                WorkingDirectory = workDir,
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardInput = true,
            };
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            using (var p = Process.Start(psi))
            {
                // One line is sent to standard input first, so a program that waits for Enter can
                // still finish.
                p.StandardInput.WriteLine();
                // Output is read to the end before waiting, so a full output pipe cannot block the
                // program from exiting.
                string output = p.StandardOutput.ReadToEnd();
                Assert.True(p.WaitForExit(60000));
                return output;
            }
        }

        [Fact]
        public void WritesOneBlockPerSubtitleLineAndDeletesOuBin()
        {
            Directory.CreateDirectory(Path.Combine(dir, "Content", "Story", "Dialoge"));
            Directory.CreateDirectory(Path.Combine(dir, "Content", "Cutscene"));
            File.WriteAllText(Path.Combine(dir, "Content", "Story", "Dialoge", "DIA_Bau.d"),
                "func void DIA_Bau_Hallo_Info()\n{\n" +
                "\tAI_Output (self, other, \"DIA_Bau_Hallo_15_00\"); //Hallo Bauer\n" +
                "\tAI_Output(other, self, \"DIA_Bau_Hallo_01_01\"); //Was willst du?\n};\n");
            // Scripts and OU.CSL are Windows-1252: the umlaut keeps its byte, no byte-order mark comes first.
            var ansi = Encoding.GetEncoding(1252);
            // This SVM line plus the two AI_Output lines are the three subtitles that the test
            // expects to count.
            File.WriteAllText(Path.Combine(dir, "Content", "Story", "svm.d"),
                "instance SVM_1 (C_SVM)\n{\n\tSmalltalk01 = \"SVM_1_Smalltalk01\"; //Schönes Wetter heute\n};\n", ansi);
            string bin = Path.Combine(dir, "Content", "Cutscene", "OU.BIN");
            // A stale OU.BIN is planted so the test can check that the program removes it.
            File.WriteAllText(bin, "alt");

            // The folder is passed as an argument, so no Path.txt is needed.
            string output = Run(dir, dir);

            Assert.Contains("3 Untertitel erstellt!", output);
            Assert.False(File.Exists(bin));
            string csl = ansi.GetString(File.ReadAllBytes(Path.Combine(dir, "Content", "Cutscene", "OU.CSL")));
            Assert.StartsWith("ZenGin Archive", csl);
            Assert.Contains("objects 10\r\n", csl);
            Assert.Contains("NumOfItems=int:3\r\n", csl);
            Assert.Equal(3, Regex.Matches(csl, @"\[% zCCSBlock 0 \d+\]").Count);
            foreach (var line in new[] {
                new[] { "DIA_Bau_Hallo_15_00", "Hallo Bauer" },
                new[] { "DIA_Bau_Hallo_01_01", "Was willst du?" },
                new[] { "SVM_1_Smalltalk01", "Schönes Wetter heute" } })
            {
                // After blockName, five lines are skipped, then the text comes from the trailing
                // script comment; for example, DIA_Bau_Hallo_15_00 gives name
                // DIA_BAU_HALLO_15_00.WAV.
                Assert.Matches("blockName=string:" + line[0] + "\r\n" +
                    @"(.*\r\n){5}\t{4}text=string:" + Regex.Escape(line[1]) + "\r\n" +
                    "\t{4}name=string:" + line[0].ToUpper() + ".WAV\r\n", csl);
            }
        }

        [Fact]
        public void WithoutArgumentOrPathTxtSaysSo()
        {
            Assert.Contains("Path.txt nicht gefunden!", Run(dir));
        }

        [Fact]
        public void WithoutScriptsWritesNothing()
        {
            Directory.CreateDirectory(Path.Combine(dir, "Content", "Story"));
            Directory.CreateDirectory(Path.Combine(dir, "Content", "Cutscene"));
            // Path.txt names a folder that holds no .d scripts, so no OU.CSL should appear.
            File.WriteAllText(Path.Combine(dir, "Path.txt"), dir + "\n");

            Run(dir);

            Assert.False(File.Exists(Path.Combine(dir, "Content", "Cutscene", "OU.CSL")));
        }
    }
}
