// Stand-in for the MSXML 3.0 COM library (namespace MSXML2, interop assembly Interop.MSXML2), which is
// Windows-only COM. It holds only what the program calls: DOMDocument30 (load, validateOnParse,
// preserveWhiteSpace, selectNodes), node lists (length, For Each) and nodes (selectNodes,
// selectSingleNode, text, getAttribute), over System.Xml.
// MSXML 3.0 selects with XSL patterns, where a name such as "soapenv:Body" matches the name as written
// in the file, prefix included, with no namespace table; each plain name step is matched that way here.
using System;
using System.Collections;
using System.Text.RegularExpressions;
using System.Xml;

namespace MSXML2
{
    public class IXMLDOMNode
    {
        static readonly Regex PlainStep = new Regex(@"^[A-Za-z_][\w.\-]*(:[A-Za-z_][\w.\-]*)?$");

        internal XmlNode Node;
        internal DOMDocument30 Owner;

        internal IXMLDOMNode(XmlNode node, DOMDocument30 owner) { Node = node; Owner = owner; }

        public IXMLDOMNodeList selectNodes(string queryString)
        {
            return new IXMLDOMNodeList(Node.SelectNodes(ToXPath(queryString)), Owner);
        }

        public IXMLDOMNode selectSingleNode(string queryString)
        {
            XmlNode found = Node.SelectSingleNode(ToXPath(queryString));
            return found == null ? null : new IXMLDOMNode(found, Owner);
        }

        /// <summary>The node's text; MSXML trims it at both ends unless white space is preserved.</summary>
        public string text
        {
            get { return Owner.preserveWhiteSpace ? Node.InnerText : Node.InnerText.Trim(); }
        }

        /// <summary>The attribute's value, or a null variant (DBNull) when there is no such attribute.</summary>
        public object getAttribute(string name)
        {
            XmlAttribute attribute = Node.Attributes == null ? null : Node.Attributes[name];
            return attribute == null ? (object)DBNull.Value : attribute.Value;
        }

        // Turns each plain step ("soapenv:Envelope", "BESCalving") into a match on the name as written.
        static string ToXPath(string pattern)
        {
            string[] steps = pattern.Split('/');
            for (int i = 0; i < steps.Length; i++)
                if (PlainStep.IsMatch(steps[i])) steps[i] = "*[name()='" + steps[i] + "']";
            return string.Join("/", steps);
        }
    }

    public class IXMLDOMNodeList : IEnumerable
    {
        readonly XmlNodeList nodes;
        readonly DOMDocument30 owner;

        internal IXMLDOMNodeList(XmlNodeList nodes, DOMDocument30 owner) { this.nodes = nodes; this.owner = owner; }

        public int length { get { return nodes.Count; } }

        public IEnumerator GetEnumerator()
        {
            foreach (XmlNode node in nodes) yield return new IXMLDOMNode(node, owner);
        }
    }

    public class DOMDocument30 : IXMLDOMNode
    {
        public DOMDocument30() : base(new XmlDocument(), null) { Owner = this; }

        public bool validateOnParse { get; set; } = true;
        public bool preserveWhiteSpace { get; set; }

        /// <summary>Loads a file in place of the content. As in MSXML, a missing or malformed file gives
        /// False and an empty document rather than an exception.</summary>
        public bool load(object xmlSource)
        {
            var document = new XmlDocument { PreserveWhitespace = preserveWhiteSpace, XmlResolver = null };
            var settings = new XmlReaderSettings { XmlResolver = null,
                DtdProcessing = validateOnParse ? DtdProcessing.Parse : DtdProcessing.Ignore };
            try
            {
                using (XmlReader reader = XmlReader.Create(Convert.ToString(xmlSource), settings)) document.Load(reader);
                Node = document;
                return true;
            }
            catch (Exception ex) when (ex is XmlException || ex is System.IO.IOException || ex is UnauthorizedAccessException)
            {
                Node = new XmlDocument();
                return false;
            }
        }
    }
}
