using System;
using System.CodeDom.Compiler;
using System.Text;

namespace Unique.NetworkTools.SSHConsole
{
    /// <summary> 
    /// Type for buffering a console message. 
    /// </summary> 
    public class MessageBuffer
    {
        /// <summary> 
        /// Gets the current message in the buffer. 
        /// </summary> 
        public string CurrentMessage { get { return currentMessage.ToString(); } }

        /// <summary> 
        /// Clears the buffer. 
        /// </summary> 
        public void Clear() { currentMessage.Clear(); }

        /// <summary> 
        /// Sets the message into the buffer upon clearing the existing buffer. 
        /// </summary> 
        /// <param name="message">Message to set.</param> 
        public void SetMessage(string message)
        {
            currentMessage.Clear();
            currentMessage.Append(message);
        }

        /// <summary> 
        /// Appends message to the buffer. 
        /// </summary> 
        /// <param name="message">Message to append.</param> 
        public void AppendMessage(string message) { currentMessage.Append(message); }

        /// <summary> 
        /// Appends a character to the buffer. 
        /// </summary> 
        /// <param name="message">Character to append.</param> 
        public void AppendMessage(char message) { currentMessage.Append(message); }

        /// <summary>
        /// Starts with room for 1024 characters and grows with no upper limit. There is no locking,
        /// so callers that append and read on different threads must coordinate.
        /// </summary>
        private StringBuilder currentMessage = new StringBuilder(1024);
    }
}
