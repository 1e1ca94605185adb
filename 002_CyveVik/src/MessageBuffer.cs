/*
 * Accumulates text in a StringBuilder. SetMessage replaces the contents, the AppendMessage
 * overloads add a string or a single character, and CurrentMessage builds a fresh string copy on
 * each read.
 */
using System.Linq;
using System.Text;

namespace CyveVik
{
    public class MessageBuffer
    {
        private StringBuilder currentMessage = new StringBuilder(1024);

        public string CurrentMessage
        {
            get { return this.currentMessage.ToString(); }
        }

        public void Clear()
        {
            this.currentMessage.Clear();
        }

        public void SetMessage(string message)
        {
            this.currentMessage.Clear();
            this.currentMessage.Append(message);
        }

		public void AppendMessage(string message)
		{
			this.currentMessage.Append(message);
		}

		public void AppendMessage(char message)
		{
			this.currentMessage.Append(message);
		}
	}
}
