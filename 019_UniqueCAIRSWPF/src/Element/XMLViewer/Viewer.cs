using System;
using System.Windows;
using System.Windows.Controls;
using System.Xml.Linq;

namespace Unique.CAIRS.WPF.Element.XMLViewer
{
    /// <summary>
    /// Shows an XML document as a tree: an element with its attributes (name="value") and its
    /// text, its child elements below it. Text that is not well-formed XML is shown as it is, under
    /// the parse error.
    /// </summary>
    public class Viewer : UserControl
    {
        private readonly TreeView m_tree = new TreeView();

        public Viewer()
        {
            Content = m_tree;
        }

        /// <summary>The text last bound.</summary>
        public string XmlText { get; private set; }

        /// <summary>Shows the XML in text (an empty tree for none).</summary>
        public void BindXMLfromText(string text)
        {
            XmlText = text;
            m_tree.Items.Clear();
            if (string.IsNullOrWhiteSpace(text)) return;

            XDocument document;
            try
            {
                document = XDocument.Parse(text);
            }
            catch (Exception ex)
            {
                var error = new TreeViewItem { Header = "The text is not valid XML: " + ex.Message, IsExpanded = true };
                error.Items.Add(new TreeViewItem { Header = new TextBlock { Text = text, TextWrapping = TextWrapping.Wrap } });
                m_tree.Items.Add(error);
                return;
            }

            if (document.Root != null) m_tree.Items.Add(CreateItem(document.Root));
        }

        private static TreeViewItem CreateItem(XElement element)
        {
            var header = new System.Text.StringBuilder("<" + element.Name.LocalName);
            foreach (XAttribute attribute in element.Attributes())
            {
                header.Append(' ').Append(attribute.Name.LocalName).Append("=\"").Append(attribute.Value).Append('"');
            }
            header.Append('>');
            if (!element.HasElements && !string.IsNullOrEmpty(element.Value)) header.Append(' ').Append(element.Value);

            var item = new TreeViewItem { Header = header.ToString(), IsExpanded = true };
            foreach (XElement child in element.Elements())
            {
                item.Items.Add(CreateItem(child));
            }
            return item;
        }
    }
}
