// Stand-in for MSXML2's DOMDocument60 and node objects over System.Xml: loadXML, childNodes and text.
using System.Xml;

namespace MSXML2
{
    public interface IXMLDOMNode
    {
        string text { get; }
    }

    public interface IXMLDOMNodeList
    {
        IXMLDOMNode this[int index] { get; }
    }

    internal class DomNode : IXMLDOMNode
    {
        private readonly XmlNode node;
        internal DomNode(XmlNode node) { this.node = node; }
        // MSXML gives the node's text with its descendants' text joined, trimmed at the ends.
        public string text => node.InnerText.Trim();
    }

    internal class DomNodeList : IXMLDOMNodeList
    {
        private readonly XmlNodeList list;
        internal DomNodeList(XmlNodeList list) { this.list = list; }
        public IXMLDOMNode this[int index] => list[index] == null ? null : new DomNode(list[index]);
    }

    public class DOMDocument60
    {
        private XmlDocument doc = new XmlDocument();

        // Returns False and leaves the document empty when the text is not well-formed XML.
        public bool loadXML(string bstrXML)
        {
            var d = new XmlDocument();
            try { d.LoadXml(bstrXML); doc = d; return true; }
            catch (XmlException) { doc = new XmlDocument(); return false; }
        }

        public IXMLDOMNodeList childNodes => new DomNodeList(doc.ChildNodes);
    }
}
