using System.Text;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// Provides a buffer for ASI messages
    /// </summary>
    public class MessageBuffer
    {
        /// <summary>
        /// The initial capacity of 1024 only presizes the buffer. Longer messages grow it.
        /// </summary>
        private StringBuilder currentMessage = new StringBuilder(1024);

        /// <summary>
        /// Retrieves the current message in the StringBuilder
        /// </summary>
        public string CurrentMessage
        {
            // Each read builds a new string, so repeated reads of a long message each allocate a
            // copy.
            get { return currentMessage.ToString(); }
        }

        /// <summary>
        /// Clears the buffer
        /// </summary>
        public void Clear()
        {
            currentMessage.Clear();
        }

        /// <summary>
        /// Sets the current message
        /// </summary>
        /// <param name="message">string message</param>
        public void SetMessage(string message)
        {
            // Replaces rather than appends. Clear keeps the capacity already allocated.
            currentMessage.Clear();
            currentMessage.Append(message);
        }

        /// <summary>
        /// Appends a message to the current buffer
        /// </summary>
        /// <param name="message">message to append</param>
        public void AppendMessage(string message)
        {
            currentMessage.Append(message);
        }

        /// <summary>
        /// Appends a message to the current buffer
        /// </summary>
        /// <param name="message">message to append</param>
        public void AppendMessage(char message)
        {
            currentMessage.Append(message);
        }
    }
}
