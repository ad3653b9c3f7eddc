/*
 * Builds a cutscene subtitle library from script files. Main takes the base folder from the first
 * argument or from the first line of Path.txt, then scans every .d file below Content\Story. In
 * svm.d each '=' starts an entry; in every other file each "AI_Output" does. For each entry, the
 * first quoted string on that line becomes the name, and a later // comment becomes the text. All
 * entries are collected in one list, and Main then deletes Content\Cutscene\OU.BIN if present and
 * rewrites OU.CSL as a text archive with one three-object block per entry.
 */
using System;
using System.IO;
using System.Text;
using System.Collections;
using System.Text.RegularExpressions;

namespace ADOUSADS
{
    /// <summary>
    /// One extracted entry. Name is the quoted string from the script line and is written both as
    /// blockName and, uppercased with ".WAV" appended, as the sound name; Text is the // comment
    /// written as the subtitle text.
    /// </summary>
    public struct OUInfo
    {
        public string Name;
        public string Text;
    }

    class Program
    {
        static void Main(string[] args)
        {   
            //Pfad ermitteln
            string PfadOU = "";
            // A command-line argument takes precedence, so Path.txt is read only when no argument
            // is given, and then only its first line.
            if (args.Length > 0)
            {
                PfadOU = args[0];
            }
            else
            {
                // Any failure to open or read Path.txt ends the program after waiting for a key.
                try
                {
                    using (StreamReader sr_ini = new StreamReader("Path.txt", System.Text.Encoding.Default))
                    {
                        PfadOU = sr_ini.ReadLine(); //PfadOU enthält den Pfad bis zum Gothic-Verzeichnis
                    }
                }
                catch
                {
                    Console.WriteLine("Path.txt nicht gefunden!");
                    Console.ReadKey();
                    return;
                }
            }

            //Listen erzeugen
            ArrayList AIO_Liste = new ArrayList();

            //ORDNER EINLESEN
            DirectoryInfo di1 = new DirectoryInfo(Path.GetDirectoryName(PfadOU + "\\Content\\Story\\"));
            // Searches all subfolders. GetDirectoryName on a path ending in a backslash yields the
            // Story folder itself.
            FileInfo[] file = di1.GetFiles("*.d", SearchOption.AllDirectories);
            string inhalt = "";
            // With no scripts found, the program returns before OU.BIN or OU.CSL are touched.
            if (file.Length < 1)
            {
                return;
            }

            // The scripts and OU.CSL are Windows-1252 text, as the editor saves them.
            StreamReader sr = new StreamReader(file[0].DirectoryName + "\\" + file[0].Name, System.Text.Encoding.GetEncoding(1252));
            {
                // One struct is reused for every match, so both fields are reset before each scan.
                OUInfo ouinfo;
                //RegEx aufbauen
                Regex AOS = new Regex("AI_Output");
                // Matches every '=' in svm.d. Each one adds an entry, and if no quoted string
                // follows on that line, Name and Text stay empty.
                Regex Zuweisung = new Regex("=");
                MatchCollection mc;
                // Shared cursor into inhalt. Each match restarts it right after the matched text.
                int pos = 0;
                foreach (FileInfo f in file)
                {
                    // Closes the previous reader before opening the next one. On the first pass,
                    // this closes the reader opened on file[0] above, which is then reopened.
                    sr.Close();
                    sr = new StreamReader(f.DirectoryName + "\\" + f.Name, System.Text.Encoding.GetEncoding(1252));
                    inhalt = sr.ReadToEnd();
                    // The comparison ignores case, so SVM.D also takes the assignment branch.
                    if (f.Name.ToLower() == "svm.d")
                    {
                        mc = Zuweisung.Matches(inhalt);
                        foreach (Match m in mc)
                        {
                            ouinfo.Name = "";
                            ouinfo.Text = "";
                            StringBuilder sName = new StringBuilder(400);
                            StringBuilder sString = new StringBuilder(400);
                            pos = m.Index + m.Length;
                            // The scan ends at the newline. Example: = "SVM_1_Hi"; //Hello gives
                            // Name SVM_1_Hi and Text Hello.
                            while (inhalt[pos] != '\n' )
                            {
                                if (ouinfo.Name == "" && inhalt[pos] == '"')
                                {
                                    pos++;
                                    while (inhalt[pos] != '"' )
                                    {
                                        sName.Append(inhalt[pos]);
                                        pos++;
                                    }
                                    ouinfo.Name = sName.ToString();
                                    // Steps past the closing quote; the pos++ at the end of the
                                    // loop then moves one character further.
                                    pos++;
                                }
                                else if (ouinfo.Name != "" && inhalt[pos] == '/' && inhalt[pos+1] == '/')
                                {
                                    pos += 2;
                                    while (inhalt[pos] != '\n')
                                    {
                                        sString.Append(inhalt[pos]);
                                        pos++;
                                    }
                                    ouinfo.Text = sString.ToString();
                                    // Leaving the loop here ends the scan of this line once the
                                    // text is taken.
                                    break;
                                }
                                pos++;
                            }
                            // The entry is added even without a // comment, with an empty Text.
                            AIO_Liste.Add(ouinfo);
                        }
                    }
                    else
                    {
                        //Regulären Ausdruck auf den Dateiinhalt anwenden
                        mc = AOS.Matches(inhalt);
                        foreach (Match m in mc)
                        {
                            ouinfo.Name = "";
                            ouinfo.Text = "";
                            StringBuilder sName = new StringBuilder(400);
                            StringBuilder sString = new StringBuilder(400);
                            // Skips "AI_Output" and the next five characters. Example: in
                            // AI_Output(self, other, "DIA_A_01"); //Hi the scan starts at the
                            // comma after "self", so the first quote found opens DIA_A_01.
                            pos = m.Index + m.Length + 5;
                            while (inhalt[pos] != '\n')
                            {
                                if (ouinfo.Name == "" && inhalt[pos] == '"')
                                {
                                    pos++;
                                    while (inhalt[pos] != '"')
                                    {
                                        sName.Append(inhalt[pos]);
                                        pos++;
                                    }
                                    ouinfo.Name = sName.ToString();
                                    // With the step at the end of the loop this jumps past the closing
                                    // quote plus two more characters, so text placed right after the
                                    // name string is not examined, and a newline right after ");" still
                                    // ends the scan.
                                    pos += 2;
                                }
                                else if (ouinfo.Name != "" && inhalt[pos] == '/' && inhalt[pos+1] == '/')
                                {
                                    pos += 2;
                                    while (inhalt[pos] != '\n')
                                    {
                                        sString.Append(inhalt[pos]);
                                        pos++;
                                    }
                                    ouinfo.Text = sString.ToString();
                                    // Only the first // comment after the name is taken.
                                    break;
                                }
                                pos++;
                            }
                            // As in the svm.d branch, every AI_Output match adds an entry, even
                            // one with an empty Name or Text.
                            AIO_Liste.Add(ouinfo);
                        }
                    }
                }
                // Only the reader for the last file is still open at this point.
                sr.Close();
                sr.Dispose();
            }

            // The existing OU.BIN is removed before OU.CSL is written; the false argument below
            // makes the writer overwrite OU.CSL instead of appending.
            if (File.Exists(PfadOU + "\\Content\\Cutscene\\OU.BIN") == true) { File.Delete(PfadOU + "\\Content\\Cutscene\\OU.BIN"); }
            //Vorhandenes File oeffnen
            using (StreamWriter sw_ou_csl = new StreamWriter(PfadOU + "\\Content\\Cutscene\\OU.CSL", false, System.Text.Encoding.GetEncoding(1252)))
            {
                //Header schreiben
                sw_ou_csl.Write(
                    "ZenGin Archive" + "\r\n" +
                    "ver 1" + "\r\n" +
                    "zCArchiverGeneric" + "\r\n" +
                    "ASCII" + "\r\n" +
                    "saveGame 0" + "\r\n" +
                    "date 9.9.2008 20:59:54" + "\r\n" +
                    "user Modder" + "\r\n" +
                    "END" + "\r\n" +
                    "objects " +
                    Convert.ToString((AIO_Liste.Count * 3) + 1) + "\r\n" +
                    "END" + "\r\n" +
                    "\r\n" +
                    "[% zCCSLib 0 0]" + "\r\n" +
                    "\tNumOfItems=int:" +
                    AIO_Liste.Count + "\r\n");
                // Each entry uses three object indices: the block at i*3+1, its atomic block at
                // i*3+2 and the message at i*3+3; index 0 is the library. For 2 entries, indices 1
                // to 6 are used, matching the header's objects count of 2*3+1 = 7.
                for (int i = 0; i < AIO_Liste.Count; i++)
                {
                    // The sound name is Name uppercased plus ".WAV", so dia_a_01 becomes
                    // DIA_A_01.WAV.
                    inhalt = "\t[% zCCSBlock 0 " +
                        Convert.ToString(i * 3 + 1) + "]" +
                        "\r\n" +
                        "\t\tblockName=string:" +
                        ((OUInfo)AIO_Liste[i]).Name +
                        "\r\n" +
                        "\t\tnumOfBlocks=int:1" +
                        "\r\n" +
                        "\t\tsubBlock0=float:0" +
                        "\r\n" +
                        "\t\t[% zCCSAtomicBlock 0 " +
                        Convert.ToString(i * 3 + 2) +
                        "]" +
                        "\r\n" +
                        "\t\t\t[% oCMsgConversation:oCNpcMessage:zCEventMessage 0 " +
                        Convert.ToString(i * 3 + 3) + "]" +
                        "\r\n" +
                        "\t\t\t\tsubType=enum:0" +
                        "\r\n" +
                        "\t\t\t\ttext=string:" +
                        ((OUInfo)AIO_Liste[i]).Text +
                        "\r\n" +
                        "\t\t\t\tname=string:" +
                        ((OUInfo)AIO_Liste[i]).Name.ToUpper() +
                        ".WAV\r\n" +
                        "\t\t\t[]" + "\r\n" +
                        "\t\t[]" + "\r\n" +
                        "\t[]" + "\r\n";
                    sw_ou_csl.Write(inhalt);
                }
                // Closes the library object that the header opened.
                sw_ou_csl.WriteLine("[]");
                sw_ou_csl.Close();
                sw_ou_csl.Dispose();
                // The count includes entries with an empty Name or Text, since every match was
                // added.
                Console.WriteLine(AIO_Liste.Count.ToString() + " Untertitel erstellt!");
                Console.ReadKey();
            }
        }//Main
    }//class Program
}
