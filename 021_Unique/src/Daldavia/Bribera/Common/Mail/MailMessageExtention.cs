using System;
using System.Net.Mail;
using System.Reflection;
using System.Text;
using System.IO;

namespace Daldavia.Bribera.Common.Mail
{
    public static class MailMessageExtention
    {
        /// <summary>
        /// Writes the message as a MIME file using the non-public MailWriter type and
        /// MailMessage.Send from System.Net.Mail. FileMode.Create overwrites any existing file.
        /// </summary>
        public static void SaveMsg(this MailMessage message, string filename, bool addUnsentHeader = true)
        {
            // Get a stream handle
            using (FileStream file = File.Open(filename, FileMode.Create))
            {
                // Add the magic header
                if (addUnsentHeader)
                {
                    // The writer is not disposed, because disposing it would close the FileStream
                    // that the mail writer still needs.
                    BinaryWriter writer = new BinaryWriter(file);
                    // A leading "X-Unsent: 1" header makes mail clients open the file as a draft
                    // that is ready to send.
                    writer.Write(Encoding.UTF8.GetBytes("X-Unsent: 1" + Environment.NewLine));
                }

                // Get the internal mail writer type
                Assembly assembly = typeof(SmtpClient).Assembly;
                // MailWriter is internal, so it can only be reached through reflection on the
                // System.Net.Mail assembly.
                Type mailWriterType = assembly.GetType("System.Net.Mail.MailWriter");

                // Get the constructor info for the mailwriter class
                ConstructorInfo mailWriterConstructor = mailWriterType.GetConstructor(BindingFlags.Instance | BindingFlags.NonPublic, null, new Type[] { typeof(Stream) }, null);

                // Create the mail writer
                object mailWriter = mailWriterConstructor != null
                    ? mailWriterConstructor.Invoke(new object[] { file })
                    : mailWriterType.GetConstructor(BindingFlags.Instance | BindingFlags.NonPublic, null, new Type[] { typeof(Stream), typeof(bool) }, null).Invoke(new object[] { file, true });

                // Get the method info for the email send
                MethodInfo sendMethod = typeof(MailMessage).GetMethod("Send", BindingFlags.Instance | BindingFlags.NonPublic);

                // Send the email to the mailwriter
                sendMethod.Invoke(message, BindingFlags.Instance | BindingFlags.NonPublic , null, new object[] { mailWriter, true, true }, null);

                // Close the mail writer
                MethodInfo closeMethod = mailWriter.GetType().GetMethod("Close", BindingFlags.Instance | BindingFlags.NonPublic);
                // The mail writer is closed while the FileStream is still open, before the using
                // block disposes it.
                closeMethod.Invoke(mailWriter, BindingFlags.Instance | BindingFlags.NonPublic, null, new object[] { }, null);
            }
        }

    }
}
