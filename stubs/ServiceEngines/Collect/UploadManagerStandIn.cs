// Stand-in for the collect raw-file upload (the client sends the raw files picked for a collect
// source; the server stores them for the collect process). No part holds the engine; this class
// does no work.
using System;
using Unique.Utilities;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Stand-in: the raw-file upload of collect sources is not part of this build.
    /// </summary>
    public class UploadManager
    {
        /// <summary>
        /// Client side (runs in the transfer progress worker): throws, since the raw-file upload is
        /// not part of this build.
        /// </summary>
        public static void DoUpload(Unique.Tools.AsyncEventArgs e, Guid collectSourceGuid)
        {
            throw new UniqueException("The raw-file upload of collect sources is not part of this build.");
        }

        /// <summary>
        /// Server side ("CollectSource.INSERT.Upload"): sets the model state's exception to say that
        /// the raw-file upload is not part of this build.
        /// </summary>
        public static void ManageUploadedData(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The raw-file upload of collect sources is not part of this build.");
        }
    }
}
