// Stand-in for the outside POP3 library OpenPop (OpenPop.NET), which is not served by the package
// feed: the message model (OpenPop.Mime.Message, MessagePart, Header.MessageHeader, Header.RfcMailAddress)
// that 018 EmailWorkNoteSync reads. The models keep what they are given.
using OpenPop.Mime.Header;

namespace OpenPop.Mime
{
    /// <summary>
    /// A mail message: its headers and its plain-text part.
    /// </summary>
    public class Message
    {
        private readonly MessagePart m_plainText;

        public Message(MessageHeader headers, MessagePart plainText)
        {
            Headers = headers;
            m_plainText = plainText;
        }

        public MessageHeader Headers { get; private set; }

        /// <summary>
        /// The plain-text part the message was made with; null when it has none.
        /// </summary>
        public MessagePart FindFirstPlainTextVersion()
        {
            return m_plainText;
        }
    }

    /// <summary>
    /// One part of a message: its raw body bytes.
    /// </summary>
    public class MessagePart
    {
        public MessagePart(byte[] body)
        {
            Body = body;
        }

        public byte[] Body { get; private set; }
    }
}

namespace OpenPop.Mime.Header
{
    public class MessageHeader
    {
        public string Subject { get; set; }
        public RfcMailAddress From { get; set; }
    }

    public class RfcMailAddress
    {
        public string Address { get; set; }
    }
}
