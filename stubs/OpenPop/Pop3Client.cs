// Stand-in for the outside POP3 library OpenPop (OpenPop.NET), which is not served by the package
// feed: OpenPop.Pop3.Pop3Client, the POP3 client 018 EmailWorkNoteSync uses. This build cannot reach
// a mail server: every call throws.
using System;
using System.Collections.Generic;
using OpenPop.Mime;
using Unique.Utilities;

namespace OpenPop.Pop3
{
    /// <summary>
    /// Stand-in: POP3 mail retrieval is not part of this build; every call throws.
    /// </summary>
    public class Pop3Client : IDisposable
    {
        private const string NotInBuild = "POP3 mail retrieval (OpenPop) is not part of this build.";

        public void Connect(string hostname, int port, bool useSsl)
        {
            throw new UniqueException(NotInBuild);
        }

        public void Authenticate(string username, string password)
        {
            throw new UniqueException(NotInBuild);
        }

        public List<string> GetMessageUids()
        {
            throw new UniqueException(NotInBuild);
        }

        public Message GetMessage(int messageNumber)
        {
            throw new UniqueException(NotInBuild);
        }

        /// <summary>
        /// Nothing is held open, so there is nothing to release.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
