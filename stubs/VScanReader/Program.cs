// Stand-in for the V-Scan EID tag reader (the device 008_VScanComm talks to over a serial link).
// It opens a pseudo-terminal, links its slave end where the library looks for ports (the path given on
// the command line), and answers as the P3E slave: tokens, framed messages with ACK/NACK and checksum,
// and the device objects the library asks for (identity, firmware versions, tag reader, battery, clock,
// settings, display, keyboard) from property values it keeps, plus a database of one template and its
// records, so that what is written to it can be read back.
//
//   mono VScanReader.exe <link path> [--silent]
//
// It prints "ready <link path>" once the link exists. Commands on standard input: "nack N" (refuse the
// next N messages), "trail N" (follow the next N message frames with a stray byte), "silent" (stop
// answering), "talk" (answer again), "quit"; end of input also quits.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace VScanReader
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            if (args.Length < 1)
            {
                Console.Error.WriteLine("usage: VScanReader <link path> [--silent]");
                return 2;
            }
            Pty pty = new Pty(args[0]);
            Reader reader = new Reader(pty) { Silent = args.Contains("--silent") };
            Thread link = new Thread(reader.Run) { IsBackground = true, Name = "P3E slave" };
            link.Start();
            Console.WriteLine("ready " + args[0]);
            Console.Out.Flush();

            string line;
            while ((line = Console.ReadLine()) != null)
            {
                string[] words = line.Trim().Split(' ');
                if (words[0] == "quit") break;
                if (words[0] == "silent") reader.Silent = true;
                if (words[0] == "talk") reader.Silent = false;
                if (words[0] == "nack" && words.Length > 1) reader.NacksToSend = int.Parse(words[1]);
                if (words[0] == "trail" && words.Length > 1) reader.TrailsToSend = int.Parse(words[1]);
            }
            pty.Dispose();
            return 0;
        }
    }

    /// <summary>The P3E slave: one reply to every transmission of the master, and the device behind it.</summary>
    internal sealed class Reader
    {
        private const byte ESC = 0x5C;
        private const byte M_POLL = 0x11, M_MSG = 0x31, M_ACK = 0x7E, M_NACK = 0xAE;
        private const byte S_NTS = 0x2E, S_MSG = 0x4E, S_ACK = 0x61, S_NACK = 0x91;

        private readonly Pty m_pty;
        private readonly List<byte> m_in = new List<byte>();
        private readonly Queue<byte[]> m_out = new Queue<byte[]>();
        private readonly Device m_device = new Device();

        public volatile bool Silent;
        public volatile int NacksToSend;
        public volatile int TrailsToSend;

        public Reader(Pty pty) { m_pty = pty; }

        public void Run()
        {
            byte[] buffer = new byte[4096];
            while (true)
            {
                int n = m_pty.Read(buffer, 200);
                if (n < 0) { Thread.Sleep(20); continue; }
                for (int i = 0; i < n; i++) m_in.Add(buffer[i]);
                while (Step()) { }
            }
        }

        /// <summary>Takes one master transmission off the input and answers it; false when none is complete.</summary>
        private bool Step()
        {
            while (m_in.Count > 0 && m_in[0] != ESC) m_in.RemoveAt(0);
            if (m_in.Count < 2) return false;
            byte type = m_in[1];
            if (type != M_MSG)
            {
                m_in.RemoveRange(0, 2);
                if (type == M_POLL) Reply(m_out.Count > 0 ? Frame(m_out.Peek()) : Token(S_NTS));
                else if (type == M_ACK)
                {
                    if (m_out.Count > 0) m_out.Dequeue();
                    Reply(m_out.Count > 0 ? Frame(m_out.Peek()) : Token(S_NTS));
                }
                else if (type == M_NACK) Reply(Token(S_NTS));
                return true;
            }

            // Frame: 5C 31 L payload[L+1] CKhi CKlo, every 5C from L on doubled; the sum counts the doubles.
            List<byte> raw = new List<byte>();
            int i = 2;
            while (raw.Count < (raw.Count > 0 ? raw[0] + 4 : 1))
            {
                if (i >= m_in.Count) return false;
                byte b = m_in[i];
                if (b == ESC)
                {
                    if (i + 1 >= m_in.Count) return false;
                    if (m_in[i + 1] != ESC) { m_in.RemoveRange(0, i); return true; }
                    i++;
                }
                i++;
                raw.Add(b);
            }
            int sum = ESC + M_MSG;
            for (int j = 0; j <= raw[0] + 1; j++) sum += raw[j] + (raw[j] == ESC ? ESC : 0);
            m_in.RemoveRange(0, i);
            int len = raw[0] + 1;
            bool good = ((sum >> 8) & 0xFF) == raw[len + 1] && (sum & 0xFF) == raw[len + 2];
            if (!good || NacksToSend > 0)
            {
                if (good) NacksToSend--;
                Reply(Token(S_NACK));
                return true;
            }
            Reply(Token(S_ACK));
            foreach (byte[] answer in m_device.Handle(raw.GetRange(1, len).ToArray())) m_out.Enqueue(answer);
            return true;
        }

        private void Reply(byte[] data)
        {
            if (data[1] == S_MSG && TrailsToSend > 0)
            {
                TrailsToSend--;
                data = data.Concat(new byte[] { 0x00 }).ToArray();
            }
            if (!Silent) m_pty.Write(data);
        }

        private static byte[] Token(byte type) { return new[] { ESC, type }; }

        /// <summary>A slave message frame, built as the driver builds its own (type 4E instead of 31).</summary>
        private static byte[] Frame(byte[] payload)
        {
            List<byte> raw = new List<byte> { ESC, S_MSG, (byte)(payload.Length - 1) };
            raw.AddRange(payload);
            int sum = 0;
            for (int i = 0; i < raw.Count; i++) sum += raw[i] + (i > 1 && raw[i] == ESC ? ESC : 0);
            raw.Add((byte)(sum >> 8));
            raw.Add((byte)sum);
            List<byte> wire = new List<byte>();
            for (int i = 0; i < raw.Count; i++)
            {
                wire.Add(raw[i]);
                if (i > 1 && raw[i] == ESC) wire.Add(ESC);
            }
            return wire.ToArray();
        }
    }

    /// <summary>
    /// The device objects at their addresses (the order of the identity's capability list) and their
    /// property values. A SET stores the value, a GET answers it; the database speaks its multi-message
    /// transfers.
    /// </summary>
    internal sealed class Device
    {
        private static readonly int[] Capabilities =
            { 0x0000, 0x0002, 0x0003, 0x0006, 0x2713, 0x2714, 0x271A, 0x271B, 0x271C, 0x271E, 0x2720, 0x2721 };
        private const byte DATABASE = 8, SETTINGS = 9, LCD = 10;

        // Column property sizes by property number (type, name, read-only, link, sub-link, record action,
        // visibility, default, display length, min, max, value).
        private static readonly int[] PropertySize = { 1, 14, 1, 2, 2, 1, 1, 1, 1, 4, 4, 20 };

        private readonly Dictionary<int, byte[]> m_values = new Dictionary<int, byte[]>();

        // Database: template header, actions, column bytes, records.
        private byte[] m_templateName;
        private byte[] m_columnProperties;
        private readonly List<byte[]> m_actions = new List<byte[]>();
        private List<byte> m_columns = new List<byte>();
        private List<Record> m_records = new List<Record>();
        private int m_actionsToCome, m_recordsToCome;
        private List<byte> m_recordBytes = new List<byte>();

        private sealed class Record { public byte ModFlags; public byte[] Data; }

        public Device()
        {
            byte[] caps = Capabilities.SelectMany(c => new[] { (byte)(c >> 8), (byte)c }).ToArray();
            Set(0, 0, caps);
            Set(0, 2, Text("VP5002-0017"));
            Set(0, 5, Text("    VP5002"));
            Set(1, 0, new byte[] { 3 });
            Set(1, 2, Text("VP5002"));
            Set(1, 3, Text("2010-05-12"));
            Set(1, 4, Text("1.41"));
            Set(1, 5, new byte[] { 0, 0 });
            Set(1, 8, Text("1.41"));
            Set(2, 0, Text("VPboot"));
            Set(2, 1, Text("2009-11-02"));
            Set(2, 2, Text("1.02"));
            Set(5, 0, new byte[] { 3 });
            Set(5, 2, Text("MMv120"));
            Set(5, 3, Text("MMb100"));
            Set(6, 0, new byte[] { 3 });
            Set(6, 2, Text("BMv105"));
            Set(6, 3, new byte[] { 0 });
            Set(6, 4, new byte[] { 85 });
            Set(6, 5, new byte[] { 41 });
            Set(6, 6, new byte[] { 0 });
            Set(6, 7, new byte[] { 0, 0 });
            Set(6, 8, BatteryObject());
            Set(7, 0, new byte[] { 0x00, 0x30, 0x12 });         // 12:30:00
            Set(7, 1, new byte[] { 0x00, 0x00, 0x24, 0x00 });   // 1 January 2024
            FactoryDefaults();
            SeedDatabase();
        }

        private void FactoryDefaults()
        {
            byte[][] settings =
            {
                new byte[] { 0 }, new byte[] { 1 }, new byte[] { 1 }, new byte[] { 1 }, new byte[] { 0 },
                new byte[] { 0, 30 }, new byte[] { 0 }, new byte[] { 8 }, new byte[] { 0 }, null,
                Text("VSCAN"), new byte[] { 0 }, new byte[] { 0 }, new byte[] { 0 },
            };
            for (int p = 0; p < settings.Length; p++) if (settings[p] != null) Set(SETTINGS, p, settings[p]);
        }

        /// <summary>Battery state as the battery manager reports it (little-endian fields, 30 bytes).</summary>
        private static byte[] BatteryObject()
        {
            MemoryStream s = new MemoryStream();
            BinaryWriter w = new BinaryWriter(s);
            w.Write((short)4100); w.Write((short)5200); w.Write((byte)0); w.Write((byte)85);
            w.Write((short)12); w.Write((short)21); w.Write((short)23); w.Write((short)40); w.Write((short)1);
            w.Write(4.1f); w.Write(0.05f); w.Write((byte)3); w.Write((byte)0); w.Write((short)512); w.Write((short)0);
            return s.ToArray();
        }

        /// <summary>A template "HERD" (column type and name) with tag number, weight and note, and three records.</summary>
        private void SeedDatabase()
        {
            m_templateName = Text("HERD      ");
            m_columnProperties = new byte[] { 0, 1 };
            foreach (var column in new[] { Tuple.Create(9, "Tag number"), Tuple.Create(0, "Weight"), Tuple.Create(6, "Note") })
            {
                m_columns.Add((byte)column.Item1);
                m_columns.AddRange(Text(column.Item2.PadRight(14, '\0')));
            }
            m_records.Add(new Record { Data = SeedRecord("0826000123456701", 412, "calf") });
            m_records.Add(new Record { Data = SeedRecord("0826000123456702", 530, "heifer") });
            m_records.Add(new Record { ModFlags = 1, Data = SeedRecord("0826000123456703", 618, "cow") });
        }

        private static byte[] SeedRecord(string tagDigits, short weight, string note)
        {
            List<byte> data = new List<byte>();
            for (int i = 0; i < 16; i += 2) data.Add((byte)(((tagDigits[i] - '0') << 4) | (tagDigits[i + 1] - '0')));
            data.AddRange(BitConverter.GetBytes(weight));
            data.AddRange(Text(note.PadRight(10, '\0')));
            return data.ToArray();
        }

        private static byte[] Text(string s) { return Encoding.ASCII.GetBytes(s); }

        private void Set(int address, int property, byte[] value) { m_values[(address << 8) | property] = value; }

        /// <summary>Answers one message of the PC: the messages the device sends back (none for a SET).</summary>
        public List<byte[]> Handle(byte[] msg)
        {
            List<byte[]> answers = new List<byte[]>();
            if (msg.Length < 2 || msg[0] >= Capabilities.Length) return answers;
            byte address = msg[0];
            int property = msg[1] & 0x3F;
            bool get = (msg[1] & 0x40) != 0;
            byte[] data = msg.Skip(2).ToArray();

            if (address == DATABASE)
            {
                if (get) Download(property, answers);
                else Upload(property, data);
                return answers;
            }
            if (!get)
            {
                if (address == SETTINGS && property == 9) FactoryDefaults();
                else if (address == LCD && property == 3 && data.Length > 0) Set(LCD, 0x40 + data[0], data);
                else Set(address, property, data);
                return answers;
            }
            int key = (address << 8) | property;
            if (address == LCD && property == 3 && data.Length > 0) key = (LCD << 8) | (0x40 + data[0]);
            byte[] value;
            m_values.TryGetValue(key, out value);
            answers.Add(Answer(address, property, value ?? new byte[0]));
            return answers;
        }

        private static byte[] Answer(byte address, int property, IEnumerable<byte> body)
        {
            return new[] { address, (byte)(property | 0x80) }.Concat(body).ToArray();
        }

        private static byte[] Id(int id) { return new[] { (byte)(id >> 8), (byte)id }; }

        private int ColumnSize()
        {
            int size = m_columnProperties.Sum(p => PropertySize[p]);
            foreach (byte[] action in m_actions)
                for (int i = 0; i < action[10]; i++) size += PropertySize[action[11 + i]];
            return size;
        }

        /// <summary>
        /// GET 0 (changed records), 1 (all records), 2 (templates), 3 (record count). Records and templates
        /// go as a series of messages: template header, actions, columns, end; then count, records, end;
        /// then modification items, end.
        /// </summary>
        private void Download(int property, List<byte[]> answers)
        {
            if (property == 3)
            {
                answers.Add(Answer(DATABASE, 3, Id(m_records.Count)));
                return;
            }
            if (property > 3 || m_templateName == null) return;

            List<byte> header = new List<byte>(Id(0));
            header.AddRange(m_templateName);
            header.Add((byte)m_columnProperties.Length);
            header.AddRange(m_columnProperties);
            header.Add((byte)m_actions.Count);
            answers.Add(Answer(DATABASE, property, header));
            int id = 1;
            foreach (byte[] action in m_actions) answers.Add(Answer(DATABASE, property, Id(id++).Concat(action)));

            int columnSize = ColumnSize();
            int perMessage = Math.Max(1, 248 / columnSize) * columnSize;
            if (columnSize > 248) perMessage = 248;
            for (int start = 0; start < m_columns.Count; start += perMessage)
            {
                int count = Math.Min(perMessage, m_columns.Count - start);
                answers.Add(Answer(DATABASE, property, Id(id++).Concat(m_columns.GetRange(start, count))));
            }
            answers.Add(Answer(DATABASE, property, Id(0xFFFF)));
            if (property == 2) return;

            List<int> chosen = Enumerable.Range(0, m_records.Count).Where(r => property == 1 || m_records[r].ModFlags != 1).ToList();
            answers.Add(Answer(DATABASE, property, Id(0).Concat(Id(chosen.Count))));
            id = 1;
            int recordSize = m_records.Count > 0 ? m_records[0].Data.Length : 0;
            int recordsPerMessage = Math.Max(1, 248 / (recordSize + 5));
            for (int start = 0; start < chosen.Count; start += recordsPerMessage)
            {
                List<byte> body = new List<byte>(Id(id++));
                foreach (int r in chosen.Skip(start).Take(recordsPerMessage))
                {
                    body.AddRange(Id(r));
                    body.Add(m_records[r].ModFlags);
                    body.AddRange(Id(0));
                    body.AddRange(m_records[r].Data);
                }
                answers.Add(Answer(DATABASE, property, body));
            }
            answers.Add(Answer(DATABASE, property, Id(0xFFFE)));
            answers.Add(Answer(DATABASE, property, Id(0).Concat(Id(0))));
            answers.Add(Answer(DATABASE, property, Id(0xFFFD)));
        }

        /// <summary>SET 2: template header (id 0), actions, columns, end FFFF. SET 1: count (id 0), record bytes, end FFFE.</summary>
        private void Upload(int property, byte[] data)
        {
            if (data.Length < 2) return;
            int id = (data[0] << 8) | data[1];
            byte[] body = data.Skip(2).ToArray();
            if (property == 2)
            {
                if (id == 0 && body.Length >= 12)
                {
                    m_templateName = body.Take(10).ToArray();
                    m_columnProperties = body.Skip(11).Take(body[10]).ToArray();
                    m_actionsToCome = body.Length > 11 + body[10] ? body[11 + body[10]] : 0;
                    m_actions.Clear();
                    m_columns = new List<byte>();
                    m_records = new List<Record>();
                }
                else if (id != 0xFFFF && m_actionsToCome > 0)
                {
                    m_actions.Add(body);
                    m_actionsToCome--;
                }
                else if (id != 0xFFFF) m_columns.AddRange(body);
            }
            else if (property == 1)
            {
                if (id == 0 && body.Length >= 2)
                {
                    m_recordsToCome = (body[0] << 8) | body[1];
                    m_recordBytes = new List<byte>();
                }
                else if (id == 0xFFFE)
                {
                    int size = m_recordsToCome > 0 ? m_recordBytes.Count / m_recordsToCome : 0;
                    m_records = new List<Record>();
                    for (int r = 0; r < m_recordsToCome && size > 0; r++)
                        m_records.Add(new Record { ModFlags = 1, Data = m_recordBytes.GetRange(r * size, size).ToArray() });
                }
                else m_recordBytes.AddRange(body);
            }
        }
    }
}
