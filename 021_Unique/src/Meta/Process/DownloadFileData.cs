/*
 * Holds the cursor for a chunked, serializable file download: the index of the file in a list, a
 * 1-based read position, the block size, and the last block read with its length and end-of-file
 * flag.
 */
using Unique.Framework.SystemSetting;
using Unique.Utilities;
using static Unique.Utilities.Extensions;

namespace Unique.Meta.Process
{
    [System.Serializable]
    public class DownloadFileData
    {
        private const int mc_minBlockSize = 500;
        private const int mc_maxBlockSize = 2048000;

        public DownloadFileData()
        {
            Position = 1;
        }

        public int FileIndex { get; set; }
        public int Position { get; set; }
        public int TotalSize { get; set; }
        public int BlockSize { get; set; }
        public byte[] Data { get; set; }
        public int BytesRead { get; set; }
        public bool IsEndOfFile { get; set; }

        public void SetInitialBlockSize()
        {
            if (BlockSize == 0)
            {
                // Only an unset block size is replaced, clamped to 500..2048000; for example, a
                // setting of 100 becomes 500.
                BlockSize = System.Math.Min(System.Math.Max(LoadSetting.UploadFileBlockSize(), mc_minBlockSize), mc_maxBlockSize);
            }
        }
    }
}
