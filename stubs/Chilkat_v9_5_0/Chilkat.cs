// Stand-in for the Chilkat ActiveX objects the program uses: ChilkatJsonObject (parsing by
// Newtonsoft.Json), ChilkatXml (building a document), ChilkatHttp/ChilkatHttpResponse (a real POST
// through System.Net) and ChilkatGlobal. Methods that report success return 1 or 0, as the ActiveX does.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Security;
using System.Text;
using Newtonsoft.Json.Linq;

namespace Chilkat_v9_5_0
{
    public class ChilkatJsonObject
    {
        private JToken root;

        public int Load(string json)
        {
            try { root = JObject.Parse(json); return 1; }
            catch (Exception) { root = null; return 0; }
        }

        // Dotted path with optional [i] indexes, e.g. "pradr.addr.stcd"; Nothing when absent.
        public string StringOf(string jsonPath)
        {
            JToken t = root?.SelectToken(jsonPath);
            if (t == null || t.Type == JTokenType.Null) return null;
            return t.Type == JTokenType.Object || t.Type == JTokenType.Array ? t.ToString(Newtonsoft.Json.Formatting.None) : (string)t;
        }
    }

    public class ChilkatXml
    {
        private readonly List<KeyValuePair<string, string>> attrs = new List<KeyValuePair<string, string>>();
        private readonly List<ChilkatXml> children = new List<ChilkatXml>();
        private string content = "";

        public string Tag { get; set; } = "unnamed";

        public int AddAttribute(string name, string value) { attrs.Add(new KeyValuePair<string, string>(name, value)); return 1; }

        // "a|b|c": finds each tag under the one before (creating it when missing) and sets the last one's text.
        public void UpdateChildContent(string tagPath, string value)
        {
            ChilkatXml node = this;
            foreach (string tag in tagPath.Split('|'))
            {
                ChilkatXml next = node.children.Find(c => c.Tag == tag);
                if (next == null) { next = new ChilkatXml { Tag = tag }; node.children.Add(next); }
                node = next;
            }
            node.content = value ?? "";
        }

        public string GetXml()
        {
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"utf-8\" ?>\r\n");
            Write(sb, 0);
            return sb.ToString();
        }

        private void Write(StringBuilder sb, int depth)
        {
            sb.Append(' ', depth * 4).Append('<').Append(Tag);
            foreach (var a in attrs) sb.Append(' ').Append(a.Key).Append("=\"").Append(SecurityElement.Escape(a.Value)).Append('"');
            if (children.Count == 0)
            {
                if (content.Length == 0) sb.Append(" />\r\n");
                else sb.Append('>').Append(SecurityElement.Escape(content)).Append("</").Append(Tag).Append(">\r\n");
                return;
            }
            sb.Append(">\r\n");
            foreach (var c in children) c.Write(sb, depth + 1);
            sb.Append(' ', depth * 4).Append("</").Append(Tag).Append(">\r\n");
        }
    }

    // The unlock code the program passes is a placeholder, not a purchased Chilkat code: unlocking is refused.
    public class ChilkatGlobal
    {
        public string LastErrorText { get; private set; } = "";

        public int UnlockBundle(string unlockCode)
        {
            LastErrorText = "UnlockBundle:\r\n  unlockCode: " + unlockCode + "\r\n  The unlock code is not valid for this component.\r\n  Failed.\r\n";
            return 0;
        }
    }

    public class ChilkatHttpResponse
    {
        public string BodyStr { get; internal set; }
    }

    public class ChilkatHttp
    {
        private readonly Dictionary<string, string> headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public int LastMethodSuccess { get; private set; }
        public string LastErrorText { get; private set; } = "";

        public void SetRequestHeader(string name, string value) { headers[name] = value; }

        // POSTs the XML to the URL; Nothing (and LastMethodSuccess 0) when no response comes back.
        public ChilkatHttpResponse PostXml(string url, string xmlContent, string charset)
        {
            LastMethodSuccess = 0;
            try
            {
                var req = (HttpWebRequest)WebRequest.Create(url);
                req.Method = "POST";
                foreach (var h in headers)
                {
                    if (h.Key.Equals("Content-Type", StringComparison.OrdinalIgnoreCase)) req.ContentType = h.Value + "; charset=" + charset;
                    else req.Headers[h.Key] = h.Value;
                }
                if (req.ContentType == null) req.ContentType = "application/xml; charset=" + charset;
                byte[] body = Encoding.GetEncoding(charset).GetBytes(xmlContent);
                using (Stream s = req.GetRequestStream()) s.Write(body, 0, body.Length);
                HttpWebResponse resp;
                try { resp = (HttpWebResponse)req.GetResponse(); }
                catch (WebException we) when (we.Response is HttpWebResponse r) { resp = r; }
                using (resp)
                using (var rd = new StreamReader(resp.GetResponseStream()))
                {
                    var result = new ChilkatHttpResponse { BodyStr = rd.ReadToEnd() };
                    LastMethodSuccess = 1;
                    LastErrorText = "";
                    return result;
                }
            }
            catch (Exception ex)
            {
                LastErrorText = "PostXml:\r\n  url: " + url + "\r\n  " + ex.Message + "\r\n  Failed.\r\n";
                return null;
            }
        }
    }
}
