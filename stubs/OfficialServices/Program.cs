// Stand-in for the two government web services 006_BrisaTra notifies, which cannot be reached from here:
// ScotEID's SOAP service (the hosts api and api.smp, paths /api and /api.smp here) and DEFRA's data transfer
// service (DDTS, path /DefraDataTransferPublicNWSE.asmx here), which carries the BCMS returns. One HTTP
// responder on 127.0.0.1.
//
//   mono OfficialServices.exe <port> <folder>
//
// ScotEID: it asks for Basic credentials (401) and takes any non-blank user name and password. It answers the
// eight operations the program calls, found by the body element's local name: the BES ones (CreateBESCalving,
// CreateBESDisposal, CreateBESWeight) with the next record ID, or a fault when an animal ID is not a valid UK
// official tag; the ScotMoves ones (SMAllocateCattle, SMCreateCattleMovements, SMECreateCattleDeaths,
// SMECreateCattleMovements, SMECreateCattleBirthRegistrations) with a Result per row, in the rows' order:
// Status "success" and a movement reference, or Status "failure" with the fault when its AnimalID is not a
// valid tag or a holding (an attribute named *CPH or *Location) is not a CPH number (nn/nnn/nnnn).
// DDTS: TransferData decodes the data (Base64), takes each line as a record whose first field is the animal's
// official tag, and answers with a receipt (Base64), or a fault naming the records it refuses.
// Every request it takes, and its reply, is kept in <folder> as NNNN-<operation>.xml and NNNN-<operation>.reply.xml;
// numbering goes on from the files there, and the references from the file last-reference. It prints "ready http://127.0.0.1:<port>/"; "quit" or end of input ends it.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml.Linq;

namespace OfficialServices
{
    internal static class Program
    {
        private const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        private static string s_folder;
        private static int s_number;
        private static int s_reference;

        private static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: OfficialServices <port> <folder>");
                return 2;
            }
            s_folder = Directory.CreateDirectory(args[1]).FullName;
            s_number = Directory.GetFiles(s_folder, "*.reply.xml").Length;
            s_reference = File.Exists(Reference) ? int.Parse(File.ReadAllText(Reference)) : 1000;
            string prefix = "http://127.0.0.1:" + int.Parse(args[0]) + "/";
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            new Thread(() => Serve(listener)) { IsBackground = true }.Start();
            Console.WriteLine("ready " + prefix);
            Console.Out.Flush();
            string line;
            while ((line = Console.ReadLine()) != null && line.Trim() != "quit") { }
            listener.Stop();
            return 0;
        }

        private static void Serve(HttpListener listener)
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { return; }
                try { Answer(context); }
                catch (Exception ex) { Reply(context, 500, Fault("Server", ex.Message)); }
            }
        }

        private static void Answer(HttpListenerContext context)
        {
            string body = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd();
            XElement request = XDocument.Parse(body).Root.Element(XName.Get("Body", Soap)).Elements().First();
            string operation = request.Name.LocalName;
            string reply;
            if (context.Request.Url.AbsolutePath.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase))
            {
                reply = TransferData(request);
            }
            else
            {
                string user = Credentials(context.Request.Headers["Authorization"]);
                if (user == null)
                {
                    context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"ScotEID\"");
                    Reply(context, 401, "");
                    return;
                }
                operation = Regex.Replace(operation, "Request$", "");
                reply = operation.StartsWith("CreateBES") ? Bes(operation, request) : ScotMoves(operation, request);
            }
            int number = Interlocked.Increment(ref s_number);
            string name = Path.Combine(s_folder, number.ToString("0000") + "-" + operation);
            File.WriteAllText(name + ".xml", body);
            File.WriteAllText(name + ".reply.xml", reply);
            Reply(context, reply.Contains("<s:Fault>") ? 500 : 200, reply);
        }

        /// <summary>The user name of a Basic Authorization header with a non-blank name and password, else null.</summary>
        private static string Credentials(string header)
        {
            if (header == null || !header.StartsWith("Basic ")) return null;
            string[] pair = Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6))).Split(new[] { ':' }, 2);
            return pair.Length == 2 && pair[0].Trim() != "" && pair[1].Trim() != "" ? pair[0] : null;
        }

        /// <summary>A BES record: every animal ID in it (DamID, CalfID, AnimalID) must be a valid tag.</summary>
        private static string Bes(string operation, XElement request)
        {
            XElement bad = request.Descendants().FirstOrDefault(e => e.Name.LocalName.EndsWith("ID") && e.Name.LocalName != "RecordID" && !IsTag(e.Value));
            if (bad != null) return Fault("Client", "Invalid animal ID " + bad.Value);
            return Envelope("<" + operation + "Response><RecordID>" + Next() + "</RecordID></" + operation + "Response>");
        }

        /// <summary>A ScotMoves request: one Result per row element (those with a Row attribute).</summary>
        private static string ScotMoves(string operation, XElement request)
        {
            var rows = request.Descendants().Where(e => e.Attribute("Row") != null).ToList();
            if (rows.Count == 0) return Fault("Client", "Operation " + operation + " is not served, or the request has no rows");
            StringBuilder results = new StringBuilder();
            foreach (XElement row in rows)
            {
                string animal = (string)row.Attribute("AnimalID");
                XAttribute holding = row.Attributes().FirstOrDefault(a => (a.Name.LocalName.EndsWith("CPH") || a.Name.LocalName.EndsWith("Location")) && !Regex.IsMatch(a.Value.Trim(), @"^\d{2}/\d{3}/\d{4}$"));
                results.Append("<Result Row=\"" + (string)row.Attribute("Row") + "\"");
                if (!IsTag(animal))
                    results.Append(" Status=\"failure\"><InvalidAnimalIDFault><ErrorDescription>Unknown animal " + Escape(animal) + "</ErrorDescription></InvalidAnimalIDFault></Result>");
                else if (holding != null)
                    results.Append(" Status=\"failure\"><InvalidCPHFault><ErrorDescription>Unknown holding " + Escape(holding.Value) + " (" + holding.Name.LocalName + ")</ErrorDescription></InvalidCPHFault></Result>");
                else
                    results.Append(" Status=\"success\" MovementReference=\"" + (operation.StartsWith("SME") ? "SMP" + Next().ToString("00000") : Next().ToString()) + "\" />");
            }
            return Envelope("<" + operation + "Response><Results>" + results + "</Results></" + operation + "Response>");
        }

        /// <summary>DDTS TransferData: the data's lines are the return's records, each led by an official tag.</summary>
        private static string TransferData(XElement request)
        {
            Func<string, string> value = n => request.Elements().Where(e => e.Name.LocalName == n).Select(e => e.Value).FirstOrDefault() ?? "";
            if (value("username").Trim() == "" || value("password") == "") return Fault("Client", "The username or password is not valid");
            string data = value("data");
            try { data = Encoding.UTF8.GetString(Convert.FromBase64String(data)); } catch (FormatException) { }
            string[] records = data.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);
            string[] refused = records.Where(r => !IsTag(r.Split(',')[0])).ToArray();
            if (records.Length == 0 || refused.Length > 0) return Fault("Client", "Records refused: " + (records.Length == 0 ? "none sent" : string.Join("; ", refused)));
            string receipt = "<Receipt Reference=\"DDTS" + Next().ToString("000000") + "\" Service=\"" + Escape(value("serviceName")) + "\" Type=\"" + Escape(value("type")) +
                             "\" User=\"" + Escape(value("username")) + "\" Records=\"" + records.Length + "\" />";
            return Envelope("<TransferDataResponse xmlns=\"http://www.defra.gov.uk\"><TransferDataResult>" + Convert.ToBase64String(Encoding.UTF8.GetBytes(receipt)) +
                            "</TransferDataResult></TransferDataResponse>");
        }

        /// <summary>
        /// A UK official tag as the program checks one (basVerifyTags.IsInvalidTag): UK and 12 digits; the 11 digits
        /// around the check digit (position 9) mod 7, plus 1, give it; a UK9 tag has its check digit last.
        /// </summary>
        private static bool IsTag(string id)
        {
            id = (id ?? "").Trim().ToUpperInvariant();
            if (!Regex.IsMatch(id, @"^UK\d{12}$")) return false;
            bool uk9 = id[2] == '9';
            long number = long.Parse(uk9 ? id.Substring(2, 11) : id.Substring(2, 6) + id.Substring(9, 5));
            int check = (uk9 ? id[13] : id[8]) - '0';
            return number % 7 == check - 1 || (uk9 && number % 7 == (check < 2 ? check + 7 : check) - 2);
        }

        private static string Reference { get { return Path.Combine(s_folder, "last-reference"); } }

        /// <summary>The next reference the services give (record IDs, movement references, receipts).</summary>
        private static int Next()
        {
            lock (s_folder)
            {
                File.WriteAllText(Reference, (++s_reference).ToString());
                return s_reference;
            }
        }

        private static string Envelope(string body)
        {
            return "<s:Envelope xmlns:s=\"" + Soap + "\"><s:Body>" + body + "</s:Body></s:Envelope>";
        }

        private static string Fault(string code, string text)
        {
            return Envelope("<s:Fault><faultcode>s:" + code + "</faultcode><faultstring>" + Escape(text) + "</faultstring></s:Fault>");
        }

        private static string Escape(string text)
        {
            return System.Security.SecurityElement.Escape(text ?? "");
        }

        private static void Reply(HttpListenerContext context, int status, string xml)
        {
            byte[] bytes = Encoding.UTF8.GetBytes(xml);
            context.Response.StatusCode = status;
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }
    }
}
