// Stand-in for the EID readers that 006_BrisaTra talks to over a serial line: a Tru-Test indicator (classTruTest), an
// Allflex stick reader (classAllflex) and an Agrident APR in task mode (classAprTaskMode; the APR100 sends one heading
// before its memory, the others two). It opens a pseudo-terminal, links its slave end at the path it is given, and
// answers each command from what it holds, kept in the memory file, one item a line, read at start and written back
// after each change:
//   record|EID|VID|dd/MM/yyyy|weight|event   a reading (event: an occurrence name or action code, or empty)
//   tag|<line>   action|<line>   database|<line>   alert|<line>   what was sent to it, in lists
//   option|<list>|<text>   an entry of one of its own option lists (Tru-Test: Breed, Sex)
//   id|<text>   date|<text>   time|<text>   clock|<text>   its identity and clock, as last set
//
//   mono SerialReader.exe <trutest|allflex|apr100|apr300> <link path> <memory file> [--silent]
//
// It prints "ready <link path>" once the link exists. Standard input: "silent" (stop answering), "talk", "quit".
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using VScanReader;

namespace SerialReader
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            if (args.Length < 3)
            {
                Console.Error.WriteLine("usage: SerialReader <trutest|allflex|apr100|apr300> <link path> <memory file> [--silent]");
                return 2;
            }
            Pty pty = new Pty(args[1]);
            Reader reader = new Reader(pty, args[0], args[2]) { Silent = args.Contains("--silent") };
            new Thread(reader.Run) { IsBackground = true, Name = "reader" }.Start();
            Console.WriteLine("ready " + args[1]);
            Console.Out.Flush();

            string line;
            while ((line = Console.ReadLine()) != null && line.Trim() != "quit")
            {
                if (line.Trim() == "silent") reader.Silent = true;
                if (line.Trim() == "talk") reader.Silent = false;
            }
            pty.Dispose();
            return 0;
        }
    }

    /// <summary>Cuts what comes in into commands, as each protocol frames them, and writes each one's answer.</summary>
    internal sealed class Reader
    {
        private readonly Pty m_pty;
        private readonly string m_kind;
        private readonly Memory m_memory;
        private readonly StringBuilder m_in = new StringBuilder();
        private string m_list = "";
        private bool m_dataMode;
        private int m_field, m_file, m_record;

        public volatile bool Silent;

        public Reader(Pty pty, string kind, string memoryFile)
        {
            m_pty = pty;
            m_kind = kind;
            m_memory = new Memory(memoryFile);
        }

        public void Run()
        {
            byte[] buffer = new byte[4096];
            while (true)
            {
                int n = m_pty.Read(buffer, 200);
                if (n <= 0) { if (n < 0) Thread.Sleep(20); continue; }
                m_in.Append(Encoding.ASCII.GetString(buffer, 0, n));
                string command;
                while ((command = Next()) != null)
                {
                    if (Silent) continue;
                    string answer = m_kind == "trutest" ? TruTest(command) : m_kind == "allflex" ? Allflex(command) : Apr(command);
                    if (answer != null) m_pty.Write(Encoding.ASCII.GetBytes(answer));
                }
            }
        }

        /// <summary>The next whole command: "{CMD}" then CR for the Tru-Test (what the braces hold), a line for the
        /// Allflex, the whole "[...]" frame for the APR.</summary>
        private string Next()
        {
            string text = m_in.ToString();
            if (m_kind == "allflex")
            {
                int cr = text.IndexOf('\r');
                if (cr < 0) return null;
                m_in.Remove(0, cr + 1);
                return text.Substring(0, cr).Trim();
            }
            char open = m_kind == "trutest" ? '{' : '[', close = m_kind == "trutest" ? '}' : ']';
            int start = text.IndexOf(open), end = start < 0 ? -1 : text.IndexOf(close, start);
            if (end < 0) return null;
            m_in.Remove(0, end + 1);
            return m_kind == "trutest" ? text.Substring(start + 1, end - start - 1) : text.Substring(start, end - start + 1);
        }

        private static string Frame(string text) { return "[" + text + "]"; }

        /// <summary>The Tru-Test: "^" acknowledges, "[...]" carries a value; "[]" ends a list.</summary>
        private string TruTest(string command)
        {
            List<string> actions = m_memory.Values("action");
            List<string[]> records = m_memory.Records();
            string[] lists = { "OCCURRENCE", "Breed", "Sex" };
            string[] fields = { "EID", "VID", "Date", "Weight", "Event" };
            foreach (string name in new[] { "ZA1", "CRV", "CL", "CF1", "FGLD", "FGDD", "FF0", "FD", "FIF", "FLN", "FL", "FH", "FN", "FU", "FF", "FPNR", "URV", "SOCU", "SFFL", "SFFT", "UO", "DN", "DL", "VS", "SD", "ST" })
            {
                if (!command.StartsWith(name)) continue;
                string arg = command.Substring(name.Length);
                switch (name)
                {
                    case "ZA1": case "FIF": case "SFFT": return "^";
                    case "CRV": m_memory.Clear("tag"); return "^";
                    case "CL": m_memory.Clear("record"); return "^";
                    case "CF1": m_memory.Clear("action"); return "^";
                    case "FGLD": m_dataMode = false; return "^";
                    case "FGDD": m_dataMode = true; return "^";
                    case "FF0": case "FD": m_field = 0; m_record = 0; return "^";
                    case "FF": return "^";
                    case "FLN": return Frame("1");
                    case "FL":
                        // One session, then the end of the list; the next FL starts the list again.
                        m_file = (m_file + 1) % 2;
                        return Frame(m_file == 1 ? "Session 1" : "");
                    case "FPNR": return Frame(records.Count.ToString());
                    case "FH":
                        List<string> all = fields.Concat(m_memory.Values("field")).ToList();
                        return Frame(m_field < all.Count ? all[m_field++] : "");
                    case "FN":
                        if (m_record >= records.Count) return Frame("");
                        string[] next = records[m_record];
                        return Frame(m_record++ + "," + string.Join(",", next.Take(4)) + "," + (actions.IndexOf(next[4]) + 1));
                    case "FU": m_memory.Add(m_dataMode ? "database" : "tag", arg); return "^";
                    case "URV": m_memory.Add("tag", arg.Substring(arg.IndexOf(',') + 1)); return "^";
                    case "UO": m_memory.Add("action", arg); return "^";
                    case "SFFL": m_memory.Add("field", "C" + arg); return "^";
                    case "DN": return Frame(records.Count.ToString());
                    case "DL":
                        int at = int.Parse(arg);
                        return at < records.Count ? Frame(at + "," + string.Join(",", records[at])) : Frame("");
                    case "SOCU":
                        string[] parts = arg.Split(',');
                        if (arg == "") return Frame(lists.Length.ToString());
                        int list = int.Parse(parts[0]);
                        List<string> options = list == 0 ? actions : m_memory.Values("option").Where(o => o.StartsWith(lists[list] + "|")).Select(o => o.Substring(lists[list].Length + 1)).ToList();
                        if (parts.Length == 1) return Frame(lists[list] + "," + options.Count);
                        int option = int.Parse(parts[1]);
                        if (parts.Length == 2) return Frame(option >= 1 && option <= options.Count ? options[option - 1] : "");
                        if (list == 0) m_memory.SetAt("action", option - 1, parts[2]);
                        return "^";
                    default:
                        // VS, SD, ST: with a value it is set; the reply is the value held.
                        string key = name == "VS" ? "id" : name == "SD" ? "date" : "time";
                        if (arg != "") m_memory.Set(key, arg);
                        string held = m_memory.Value(key);
                        return Frame(held ?? (name == "VS" ? "0" : name == "SD" ? DateTime.Now.ToString("dd/MM/yyyy") : DateTime.Now.ToString("HH:mm:ss")));
                }
            }
            return null;
        }

        /// <summary>The Allflex: lines, the reply to P and G ending with "*E01".</summary>
        private string Allflex(string command)
        {
            switch (command.Trim())
            {
                case "P": return "ALLFLEX\r\nID " + (m_memory.Value("id") ?? "0001") + "\r\nREADY\r\n*E01\r\n";
                case "G":
                    int n = 0;
                    return "TAGS\r\n" + string.Concat(m_memory.Records().Select(r => "TAG" + (++n).ToString("0000") + r[0] + "\r\n")) + "*E01\r\n";
                case "C": m_memory.Clear("record"); return "C\r\n";
            }
            return null;
        }

        /// <summary>The APR in task mode: "[CMD|args]" answered "[CMDOK]"; a list's lines echoed after its XE command.</summary>
        private string Apr(string frame)
        {
            string[] args = frame.Trim('[', ']').Split('|');
            string command = args[0];
            if (m_list != "" && command.All(char.IsDigit))
            {
                m_memory.Add(m_list, frame);
                return m_list == "alert" ? frame.Substring(0, Math.Min(8, frame.Length)) + "OK]" : frame;
            }
            m_list = "";
            switch (command)
            {
                case "XETAGLIST": m_memory.Clear(m_list = "tag"); break;
                case "XEACLIST": m_memory.Clear(m_list = "action"); break;
                case "XEALERT": m_memory.Clear(m_list = "alert"); break;
                case "XEMEM": m_memory.Clear("record"); break;
                case "CIB": break;
                case "XSCLOCK": m_memory.Set("clock", args.Length > 1 ? args[1] : ""); break;
                case "XGCLOCK": return Frame("XGCLOCK") + Frame(m_memory.Value("clock") ?? DateTime.Now.ToString("dd/MM/yyyy HH:mm")) + Frame("XGCLOCKOK");
                case "CSS": return Frame("CSS") + Frame("SERNO:" + (m_memory.Value("id") ?? "0")) + Frame("CSSOK");
                case "XGACLIST":
                    return Frame("ACLIST|" + m_memory.Values("action").Count) + string.Concat(m_memory.Values("action")) + Frame("XGACLISTOK");
                case "XGMEM":
                    List<string> codes = m_memory.Values("action").Select(a => a.Trim('[', ']').Split('|').Last()).ToList();
                    StringBuilder memory = new StringBuilder(Frame("MEM|" + m_memory.Records().Count));
                    if (m_kind != "apr100") memory.Append(Frame("ISO|DATE|TIME|ACTION|VALUE|TYPE|RFID|DATA"));
                    int n = 0;
                    foreach (string[] r in m_memory.Records())
                    {
                        int action = r[4] == "" ? 0 : Math.Max(0, codes.FindIndex(c => c == r[4] || c.EndsWith("-" + r[4])));
                        string value = r[4] == "" ? r[3] : "";
                        memory.Append(Frame(string.Join("|", ++n, r[2].Replace("/", ""), "0000", action, value, r[4] == "" ? "Weight" : "Action", "ISO11784" + r[0], "")));
                    }
                    return memory + Frame("XGMEMOK");
                default:
                    if (args.Length < 2) return null;
                    m_memory.Add("database", frame);
                    return "[" + command + "OK]";
            }
            return "[" + command + "OK]";
        }
    }

    /// <summary>What the reader holds, kept in its memory file.</summary>
    internal sealed class Memory
    {
        private readonly string m_file;
        private readonly List<string> m_items;

        public Memory(string file)
        {
            m_file = file;
            m_items = File.Exists(file) ? File.ReadAllLines(file).Where(l => l.Contains('|')).ToList() : new List<string>();
        }

        public List<string> Values(string kind)
        {
            lock (m_items) return m_items.Where(i => i.StartsWith(kind + "|")).Select(i => i.Substring(kind.Length + 1)).ToList();
        }

        public string Value(string kind) { return Values(kind).LastOrDefault(); }

        /// <summary>The readings: EID, VID, date, weight, event.</summary>
        public List<string[]> Records()
        {
            return Values("record").Select(r => (r + "||||").Split('|').Take(5).ToArray()).ToList();
        }

        public void Add(string kind, string value) { Change(() => m_items.Add(kind + "|" + value)); }

        public void Clear(string kind) { Change(() => m_items.RemoveAll(i => i.StartsWith(kind + "|"))); }

        public void Set(string kind, string value) { Clear(kind); Add(kind, value); }

        /// <summary>Sets the n-th item of a kind (0-based), adding empty ones up to it.</summary>
        public void SetAt(string kind, int n, string value)
        {
            while (Values(kind).Count <= n) Add(kind, "");
            Change(() => m_items[Enumerable.Range(0, m_items.Count).Where(i => m_items[i].StartsWith(kind + "|")).ElementAt(n)] = kind + "|" + value);
        }

        private void Change(Action change)
        {
            lock (m_items)
            {
                change();
                File.WriteAllLines(m_file, m_items);
            }
        }
    }
}
