using System.Collections.Generic;

namespace Unique.Meta.Process
{
    /// <summary>
    /// A process the server runs for a client over several calls; ProcessData is what it keeps
    /// between the calls.
    /// </summary>
    public class ServerThread
    {
        /// <summary>
        /// Running until the process has nothing left to do.
        /// </summary>
        public enum ProcessStatus
        {
            Running = 0,
            Completed = 1
        }

        /// <summary>
        /// The state of one process: the export files it made, how far their download has got, its
        /// status and the message shown for its progress.
        /// </summary>
        [System.Serializable]
        public class ProcessData
        {
            public List<ExportFile> ExportFileList { get; set; } = new List<ExportFile>();
            public DownloadFileData DownloadFile { get; set; }
            public ProcessStatus Status { get; set; }
            public string Message { get; set; }
        }
    }
}
