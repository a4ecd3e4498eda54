// STAND-IN: replaces the client of the outside file service, which cannot be had here.
// It does the same file operations over HTTP against the stand-in search server
// (stubs/SearchServer) at URL, e.g. "http://127.0.0.1:8765/files/":
//   FileExists = HEAD, ReadFile = GET, WriteFile = PUT, DeleteFile = DELETE on URL + path,
// with path relative to the server's root ("submit\" + name; backslashes become slashes).
// Every method returns 0 on success; otherwise 1, with the reason in LastError.
using System;
using System.IO;
using System.Net;

namespace FIOC
{
    public class clsFIOC
    {
        public string URL { get; set; } = "";
        public string LastError { get; private set; } = "";

        public short FileExists(string Path, ref bool Exists)
        {
            HttpStatusCode code;
            if (Send("HEAD", Path, null, out code) == null || (code != HttpStatusCode.OK && code != HttpStatusCode.NotFound)) return Fail(code);
            Exists = code == HttpStatusCode.OK;
            return 0;
        }

        public short ReadFile(string Path, ref byte[] Data)
        {
            HttpStatusCode code;
            byte[] body = Send("GET", Path, null, out code);
            if (body == null || code != HttpStatusCode.OK) return Fail(code, body);
            Data = body;
            return 0;
        }

        public short WriteFile(string Path, byte[] Data)
        {
            HttpStatusCode code;
            byte[] body = Send("PUT", Path, Data ?? new byte[0], out code);
            if (body == null || code != HttpStatusCode.OK) return Fail(code, body);
            return 0;
        }

        public short DeleteFile(string Path)
        {
            HttpStatusCode code;
            byte[] body = Send("DELETE", Path, null, out code);
            if (body == null || code != HttpStatusCode.OK) return Fail(code, body);
            return 0;
        }

        // Returns the response body (empty for HEAD) and the status, or null when the server
        // could not be reached (LastError then holds the reason).
        private byte[] Send(string method, string path, byte[] data, out HttpStatusCode code)
        {
            code = 0;
            LastError = "";
            try
            {
                string rel = (path ?? "").Replace('\\', '/').TrimStart('/');
                var req = (HttpWebRequest)WebRequest.Create(URL.TrimEnd('/') + "/" + Uri.EscapeUriString(rel));
                req.Method = method;
                if (data != null)
                {
                    req.ContentLength = data.Length;
                    using (Stream s = req.GetRequestStream()) s.Write(data, 0, data.Length);
                }
                HttpWebResponse resp;
                try { resp = (HttpWebResponse)req.GetResponse(); }
                catch (WebException ex) when (ex.Response != null) { resp = (HttpWebResponse)ex.Response; }
                using (resp)
                using (var ms = new MemoryStream())
                {
                    code = resp.StatusCode;
                    if (method != "HEAD") resp.GetResponseStream().CopyTo(ms);
                    return ms.ToArray();
                }
            }
            catch (Exception ex)
            {
                LastError = ex.Message;
                return null;
            }
        }

        private short Fail(HttpStatusCode code, byte[] body = null)
        {
            if (LastError.Length == 0)
                LastError = body != null && body.Length > 0 ? System.Text.Encoding.UTF8.GetString(body) : "HTTP " + (int)code;
            return 1;
        }
    }

    // The class name that callers also create; it is the same client.
    public class clsFIOCClass : clsFIOC
    {
    }
}
