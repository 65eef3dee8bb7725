// Stand-in for BioControl's HHR Manager, the program 006_BrisaTra's basBIOControl runs to talk to an HHR3000 reader
// (the registry value "HHR Manager" points the program at it). The reader is a folder, HHR_READER (else "reader"
// beside this program), holding its program (program.txt), its tags (tags.txt, one a line: EID,breed,sex,colour,last
// dip) and its history (history.txt: date,EID,event,value). What the program's calls ask is done on it:
//   HHRManager.exe -s <settings file> /nw            the settings go to the reader, which empties its tags and history
//   HHRManager.exe -s <program file> <tag file> /nw  the program and the tags go to the reader
//   HHRManager.exe -g <file> /nw                     the reader's tags are written to the file (six fields a tag: an
//                                                    8-character header and the EID, breed, sex, colour, last dip,
//                                                    an empty one) and its history beside it, to "tags log.txt"
//                                                    (five fields: date, header and EID, event, value, an empty one)
// File names may come as the Windows program writes them, with "\".
using System;
using System.IO;
using System.Linq;

namespace HHRManager
{
    internal static class Program
    {
        private const string Header = "HHR3000:";

        private static int Main(string[] args)
        {
            string reader = Environment.GetEnvironmentVariable("HHR_READER") ?? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reader");
            string[] files = args.Skip(1).Where(a => !a.Equals("/nw", StringComparison.OrdinalIgnoreCase)).Select(a => a.Replace('\\', '/')).ToArray();
            Directory.CreateDirectory(reader);
            string program = Path.Combine(reader, "program.txt"), tags = Path.Combine(reader, "tags.txt"), history = Path.Combine(reader, "history.txt");

            if (args.Length > 1 && args[0] == "-s" && files.Length == 1)
            {
                File.Copy(files[0], program, true);
                File.WriteAllText(tags, "");
                File.WriteAllText(history, "");
            }
            else if (args.Length > 1 && args[0] == "-s" && files.Length == 2)
            {
                File.Copy(files[0], program, true);
                File.Copy(files[1], tags, true);
            }
            else if (args.Length > 1 && args[0] == "-g" && files.Length == 1)
            {
                File.WriteAllLines(files[0], Lines(tags).Select(t => Header + string.Join(",", (t + ",,,,").Split(',').Take(5)) + ","));
                File.WriteAllLines(Path.Combine(Path.GetDirectoryName(files[0]), "tags log.txt"),
                    Lines(history).Select(h => (h + ",,,").Split(',')).Select(h => h[0] + "," + Header + h[1] + "," + h[2] + "," + h[3] + ","));
            }
            else
            {
                Console.Error.WriteLine("usage: HHRManager -s <settings file> | -s <program file> <tag file> | -g <file>  [/nw]");
                return 2;
            }
            return 0;
        }

        private static string[] Lines(string file)
        {
            return File.Exists(file) ? File.ReadAllLines(file).Where(l => l.Trim() != "").ToArray() : new string[0];
        }
    }
}
