/*
 * Runs DownloadFileManager block by block over a 2500-byte temp file with a block size of 1000. It
 * records the bytes read on each call until the process status becomes Completed. A process with
 * no files must throw.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Unique.Meta.Process;
using Xunit;

namespace Unique.Tests
{
    public class DownloadFileManagerTests
    {
        [Fact]
        public void AFileComesInBlocksAndTheDownloadEndsCompletedAfterTheLastFile()
        {
            string path = Path.Combine(Path.GetTempPath(), "download" + Guid.NewGuid().ToString("N") + ".txt");
            // The content is 2500 zero bytes, and only the length matters for the block count.
            File.WriteAllBytes(path, new byte[2500]);
            try
            {
                var process = new ServerThread.ProcessData
                {
                    ExportFileList = new List<ExportFile> { new ExportFile { PathAndFileName = path } },
                    DownloadFile = new DownloadFileData { BlockSize = 1000 }
                };
                var reads = new List<int>();
                // The count limit of 10 ends the loop if Completed is never reached, so a broken
                // manager fails the assert and does not hang.
                while (process.Status != ServerThread.ProcessStatus.Completed && reads.Count < 10)
                {
                    DownloadFileManager.DownloadFiles(process);
                    // BytesRead is the size of the block just read. With 2500 bytes and 1000-byte
                    // blocks that is 1000, 1000, then 500, and the call after the last block only
                    // sets Completed.
                    if (process.Status != ServerThread.ProcessStatus.Completed) reads.Add(process.DownloadFile.BytesRead);
                }

                Assert.Equal(new[] { 1000, 1000, 500 }, reads);
                // The message reports the total read so far (2500), not the size of the last
                // block.
                Assert.Equal("Downloading file 1 of 1.  Bytes Read: 2500", process.Message);
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void NothingToDownloadIsAnError()
        {
            // A ProcessData with no export list or download data must throw and not return
            // quietly.
            Assert.ThrowsAny<Exception>(() => DownloadFileManager.DownloadFiles(new ServerThread.ProcessData()));
        }
    }
}
