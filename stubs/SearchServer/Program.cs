// STAND-IN search server: plays, on this machine, the outside file service (for FIOC) and the
// FPS web service that the program searches through. It computes every answer from what it
// receives and from its own folder; nothing is canned.
//
// Start:   mono SearchServer.exe [port] [root]      (defaults: 8765, the current directory)
// Listens: http://127.0.0.1:<port>/ only.
//   /files/<path>    the file service for FIOC: HEAD = exists (200/404), GET = read, PUT = write,
//                    DELETE = delete; <path> is relative to root, "\" or "/" separated.
//                    A "<id>.REQ" written here gets "<id>.TXT" beside it: "RESPONSE: HIT" when one of
//                    the request's prints ("<id>.*.BMP" in the same folder) equals a gallery file,
//                    "RESPONSE: NOHIT" when none does, "RESPONSE: ERROR" when it has no prints;
//                    plus a "MESSAGE:" line.
//   /fps/fps.asmx    the FPS service, SOAP 1.1 document/literal/wrapped, namespace
//                    http://biometrics.example/FPS/FPSService: SearchWSQ, SearchResults,
//                    SearchResultThumbnailReturn, DeviceConnected, UserLogon.
// Files under root:
//   gallery/         the known prints. A submitted print is a hit when its bytes equal a file here;
//                    NumberOfHits is the number of such files; the thumbnail of a hit is that file
//                    (or the .BMP of the same name beside it, when the match is not a .BMP).
//   submit/          created at start; where the program's submit folder ("submit\") points.
//   users.txt        one "name:password" a line, for UserLogon.
//   scanners.txt     one known scanner serial number a line, for DeviceConnected.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;

namespace SearchServer
{
    static class Program
    {
        const string Ns = "http://biometrics.example/FPS/FPSService";
        const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
        static string Root;
        static readonly Dictionary<string, List<string>> Searches = new Dictionary<string, List<string>>();

        static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 8765;
            Root = Path.GetFullPath(args.Length > 1 ? args[1] : ".");
            Directory.CreateDirectory(Path.Combine(Root, "gallery"));
            Directory.CreateDirectory(Path.Combine(Root, "submit"));
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("SearchServer on http://127.0.0.1:" + port + "/ root " + Root);
            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                try { Handle(ctx); }
                catch (Exception ex) { Console.WriteLine("error: " + ex.Message); Reply(ctx, 500, Encoding.UTF8.GetBytes(ex.Message), "text/plain"); }
            }
        }

        static void Handle(HttpListenerContext ctx)
        {
            string path = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath);
            if (path.StartsWith("/files/")) Files(ctx, path.Substring(7));
            else if (path == "/fps/fps.asmx" && ctx.Request.HttpMethod == "POST") Soap(ctx);
            else Reply(ctx, 404, Encoding.UTF8.GetBytes("Not found: " + path), "text/plain");
        }

        // ---- file service ----

        static void Files(HttpListenerContext ctx, string rel)
        {
            string file = Path.Combine(Root, rel.Replace('\\', '/').TrimStart('/'));
            string method = ctx.Request.HttpMethod;
            Console.WriteLine(method + " " + file);
            byte[] none = new byte[0];
            if (method == "PUT")
            {
                Directory.CreateDirectory(Path.GetDirectoryName(file));
                using (var fs = File.Create(file)) ctx.Request.InputStream.CopyTo(fs);
                if (Path.GetExtension(file).ToUpperInvariant() == ".REQ") AnswerRequest(file);
                Reply(ctx, 200, none, "text/plain");
            }
            else if (!File.Exists(file))
                Reply(ctx, 404, method == "HEAD" ? none : Encoding.UTF8.GetBytes("File not found: " + rel), "text/plain");
            else if (method == "HEAD") Reply(ctx, 200, none, "application/octet-stream");
            else if (method == "GET") Reply(ctx, 200, File.ReadAllBytes(file), "application/octet-stream");
            else { File.Delete(file); Reply(ctx, 200, none, "text/plain"); }
        }

        // Writes "<id>.TXT" beside "<id>.REQ" from the request's BMPs matched against the gallery.
        static void AnswerRequest(string reqFile)
        {
            string dir = Path.GetDirectoryName(reqFile);
            string id = Path.GetFileNameWithoutExtension(reqFile);
            string[] prints = Directory.GetFiles(dir, id + ".*")
                .Where(f => Path.GetExtension(f).ToUpperInvariant() == ".BMP").ToArray();
            int matched = prints.Count(f => Match(File.ReadAllBytes(f)).Count > 0);
            string response = prints.Length == 0 ? "ERROR" : matched > 0 ? "HIT" : "NOHIT";
            string message = prints.Length == 0 ? "No prints received for this request."
                : matched + " of " + prints.Length + " prints found in the gallery.";
            File.WriteAllText(Path.Combine(dir, id + ".TXT"), "RESPONSE: " + response + "\r\nMESSAGE: " + message + "\r\n");
            Console.WriteLine("  " + id + ".TXT: " + response + " (" + message + ")");
        }

        // Gallery files whose bytes equal the print, by name.
        static List<string> Match(byte[] print)
        {
            if (print == null || print.Length == 0) return new List<string>();
            return Directory.GetFiles(Path.Combine(Root, "gallery")).OrderBy(f => f, StringComparer.Ordinal)
                .Where(f => File.ReadAllBytes(f).SequenceEqual(print)).ToList();
        }

        // ---- FPS SOAP service ----

        static void Soap(HttpListenerContext ctx)
        {
            var doc = new XmlDocument();
            doc.Load(ctx.Request.InputStream);
            var body = (XmlElement)doc.GetElementsByTagName("Body", SoapNs)[0];
            XmlElement op = body.ChildNodes.OfType<XmlElement>().First();
            Func<string, string> arg = name => op.ChildNodes.OfType<XmlElement>().Where(e => e.LocalName == name).Select(e => e.InnerText).FirstOrDefault() ?? "";
            Console.WriteLine("SOAP " + op.LocalName);
            object[] result;   // name, value pairs of the response, in the order the client declares them
            switch (op.LocalName)
            {
                case "SearchWSQ": result = SearchWSQ(arg); break;
                case "SearchResults": result = SearchResults(arg("ReferenceId")); break;
                case "SearchResultThumbnailReturn": result = Thumbnail(arg("ReferenceId"), int.Parse(arg("HitId"))); break;
                case "DeviceConnected": result = DeviceConnected(arg("DeviceId")); break;
                case "UserLogon": result = UserLogon(arg("UserName"), arg("Password")); break;
                default: Fault(ctx, "Unknown operation " + op.LocalName); return;
            }
            var ms = new MemoryStream();
            using (var w = XmlWriter.Create(ms, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
            {
                w.WriteStartElement("soap", "Envelope", SoapNs);
                w.WriteStartElement("soap", "Body", SoapNs);
                w.WriteStartElement(op.LocalName + "Response", Ns);
                for (int i = 0; i < result.Length; i += 2)
                {
                    object v = result[i + 1];
                    if (v == null) continue;
                    w.WriteStartElement((string)result[i], Ns);
                    if (v is byte[]) w.WriteBase64((byte[])v, 0, ((byte[])v).Length);
                    else if (v is bool) w.WriteString((bool)v ? "true" : "false");
                    else w.WriteString(v.ToString());
                    w.WriteEndElement();
                }
                w.WriteEndDocument();
            }
            Reply(ctx, 200, ms.ToArray(), "text/xml; charset=utf-8");
        }

        static object[] SearchWSQ(Func<string, string> arg)
        {
            var hits = new List<string>();
            foreach (string finger in new[] { "Finger1", "Finger2" })
            {
                int position;
                int.TryParse(arg(finger + "Position"), out position);
                if (position <= 0) continue;
                hits.AddRange(Match(Convert.FromBase64String(arg(finger))).Where(h => !hits.Contains(h)));
            }
            string id = Guid.NewGuid().ToString("N");
            Searches[id] = hits;
            Console.WriteLine("  ReferenceId " + id + ", " + hits.Count + " hit(s), device " + arg("Device") + ", user " + arg("UserName"));
            return new object[] { "ReferenceId", id, "Success", true, "ErrorStr", "" };
        }

        static object[] SearchResults(string id)
        {
            if (!Searches.ContainsKey(id))
                return new object[] { "SearchPending", false, "NumberOfHits", 0, "Success", false, "ErrorStr", "Unknown reference id '" + id + "'." };
            Console.WriteLine("  " + id + ": " + Searches[id].Count + " hit(s)");
            return new object[] { "SearchPending", false, "NumberOfHits", Searches[id].Count, "Success", true, "ErrorStr", "" };
        }

        static object[] Thumbnail(string id, int hitId)
        {
            if (!Searches.ContainsKey(id))
                return new object[] { "Image", null, "Success", false, "ErrorStr", "Unknown reference id '" + id + "'." };
            List<string> hits = Searches[id];
            if (hitId < 1 || hitId > hits.Count)
                return new object[] { "Image", null, "Success", false, "ErrorStr", "No hit " + hitId + " for reference id '" + id + "'." };
            string file = hits[hitId - 1];
            string bmp = Path.ChangeExtension(file, ".BMP");
            if (Path.GetExtension(file).ToUpperInvariant() != ".BMP" && File.Exists(bmp)) file = bmp;
            Console.WriteLine("  thumbnail " + file);
            return new object[] { "Image", File.ReadAllBytes(file), "Success", true, "ErrorStr", "" };
        }

        static object[] DeviceConnected(string deviceId)
        {
            bool known = Lines("scanners.txt").Contains(deviceId.Trim());
            Console.WriteLine("  device " + deviceId + (known ? " known" : " unknown"));
            return new object[] { "Success", known, "ErrorStr", known ? "" : "Unknown scanner '" + deviceId + "'." };
        }

        static object[] UserLogon(string user, string password)
        {
            string line = Lines("users.txt").FirstOrDefault(l => l.Split(new[] { ':' }, 2)[0] == user);
            string err = line == null ? "Unknown user '" + user + "'."
                : line.Split(new[] { ':' }, 2).Skip(1).FirstOrDefault() != password ? "Wrong password for user '" + user + "'." : "";
            Console.WriteLine("  logon " + user + ": " + (err == "" ? "ok" : err));
            return new object[] { "Warning", false, "WarningMsg", "", "Success", err == "", "ErrorStr", err };
        }

        static string[] Lines(string name)
        {
            string file = Path.Combine(Root, name);
            return File.Exists(file) ? File.ReadAllLines(file).Select(l => l.Trim()).Where(l => l.Length > 0).ToArray() : new string[0];
        }

        static void Fault(HttpListenerContext ctx, string text)
        {
            string xml = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"" + SoapNs + "\"><soap:Body><soap:Fault>"
                + "<faultcode>soap:Client</faultcode><faultstring>" + System.Security.SecurityElement.Escape(text) + "</faultstring></soap:Fault></soap:Body></soap:Envelope>";
            Reply(ctx, 500, Encoding.UTF8.GetBytes(xml), "text/xml; charset=utf-8");
        }

        static void Reply(HttpListenerContext ctx, int status, byte[] data, string type)
        {
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = type;
            ctx.Response.ContentLength64 = data.Length;
            if (ctx.Request.HttpMethod != "HEAD") ctx.Response.OutputStream.Write(data, 0, data.Length);
            ctx.Response.Close();
        }
    }
}
