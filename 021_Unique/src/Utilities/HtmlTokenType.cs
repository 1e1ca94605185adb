using System;

namespace Unique.Utilities
{
    internal enum HtmlTokenType
    {
        /// <summary>
        /// The "&lt;" that starts an opening tag; a closing tag starts with "&lt;/" instead.
        /// </summary>
        OpeningTagStart,
        /// <summary><![CDATA["</"]]></summary>
        ClosingTagStart,
        /// <summary><![CDATA[">"]]></summary>
        TagEnd,
        /// <summary><![CDATA["/>"]]></summary>
        EmptyTagEnd,
        /// <summary><![CDATA["="]]></summary>
        EqualSign,
        /// <summary>
        /// Tag name or attribute name.
        /// </summary>
        Name,
        /// <summary>
        /// Attribute value.
        /// </summary>
        Atom,
        /// <summary>
        /// Text between tags.
        /// </summary>
        Text,
        /// <summary>
        /// Comment.
        /// </summary>
        Comment,
        /// <summary>
        /// End of input, after the last real token.
        /// </summary>
        Eof
    }
}	// namespace Unique.Utilities
