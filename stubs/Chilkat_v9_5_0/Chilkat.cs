// Stand-in for the Chilkat ActiveX objects the program uses: ChilkatJsonObject (parsing by
// Newtonsoft.Json), ChilkatXml (building a document), ChilkatGlobal, and ChilkatHttp/ChilkatHttpResponse,
// which the program uses only to post to its licence web service: they stand in for that service, which
// refuses every call. Methods that report success return 1 or 0, as the ActiveX does.
using System;
using System.Collections.Generic;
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

    // The stand-in has nothing to unlock: UnlockBundle lets the program go on to its licence web service, whose
    // stand-in (ChilkatHttp.PostXml) refuses it.
    public class ChilkatGlobal
    {
        public string LastErrorText { get; private set; } = "";

        public int UnlockBundle(string unlockCode) => 1;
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

        // Stands in for the licence web service, the one service the program posts to: nothing is sent, and
        // the call is answered as that service answers a serial, key or request it refuses, a SOAP reply whose
        // result (the operation named by the SOAPAction header, in its namespace) is false.
        public ChilkatHttpResponse PostXml(string url, string xmlContent, string charset)
        {
            string action;
            headers.TryGetValue("SOAPAction", out action);
            action = action ?? "";
            int At = action.LastIndexOf('/');
            string ns = At < 0 ? "" : action.Substring(0, At), op = action.Substring(At + 1);
            LastMethodSuccess = 1;
            LastErrorText = "";
            return new ChilkatHttpResponse
            {
                BodyStr = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body><"
                    + op + "Response xmlns=\"" + SecurityElement.Escape(ns) + "\"><" + op + "Result>false</" + op + "Result></" + op + "Response></soap:Body></soap:Envelope>"
            };
        }
    }
}
