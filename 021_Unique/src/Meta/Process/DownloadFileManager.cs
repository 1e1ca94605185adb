/*
 * Each call delivers the next block of an export file, using the DownloadFileData cursor kept on
 * the process data. It first moves the cursor past the previous block, or on to the next file once
 * the current file has ended. It then either marks the process Completed, when no files remain, or
 * reads one block and updates the progress message.
 */
using System;
using Unique.Utilities;

namespace Unique.Meta.Process
{
    public class DownloadFileManager
    {
        public static void DownloadFiles(ServerThread.ProcessData startParam)
        {
            //If no files are in the directory, report an error
            if (startParam.ExportFileList.Count == 0)
            {
                throw new Utilities.UniqueException("No matching data found.  No files generated.  There was no data in the selected reports using the current search criteria.");               
            }

            var downFileInfo = startParam.DownloadFile;
            if (downFileInfo == null)
            {
                downFileInfo = new DownloadFileData();
                startParam.DownloadFile = downFileInfo;
            }

            
            if (downFileInfo.IsEndOfFile)   //finished traversing file
            {   //start next file
                downFileInfo.FileIndex++;
                downFileInfo.BytesRead = 0;
                downFileInfo.Position = 1;
            }
            else if (downFileInfo.BytesRead > 0)    //not done with file
            {   //continue reading
                // Moves past the block read on the last call; for example, position 1 with 500
                // bytes read becomes 501.
                downFileInfo.Position += downFileInfo.BytesRead;
            }
            

            if (downFileInfo.FileIndex >= startParam.ExportFileList.Count)  //done with files
            {
                startParam.Status = ServerThread.ProcessStatus.Completed;
            }
            else
            {
                downFileInfo.SetInitialBlockSize();

                var expFile = startParam.ExportFileList[downFileInfo.FileIndex];
                var fileName = expFile.PathAndFileName;

                downFileInfo.Data = FileHelperFunctions.GetBytesFromFileByLength(fileName, downFileInfo.Position, downFileInfo.BlockSize);
                downFileInfo.BytesRead = downFileInfo.Data.Length;
                // A short block ends the file. A file whose size is an exact multiple of BlockSize
                // instead ends with the zero-byte read handled below.
                downFileInfo.IsEndOfFile = downFileInfo.BytesRead < downFileInfo.BlockSize;

                // Shows the last byte offset read, Position + BytesRead - 1; for example, 501 +
                // 500 - 1 = 1000.
                startParam.Message = string.Format("Downloading file {0} of {1}.  Bytes Read: {2}",
                    (downFileInfo.FileIndex + 1), startParam.ExportFileList.Count, downFileInfo.Position + downFileInfo.BytesRead - 1);

                if (downFileInfo.BytesRead == 0)    //finished with the current file
                {   //look at the next file
                    downFileInfo.IsEndOfFile = true;
                    // Recursing with the end flag set moves straight to the next file, so this
                    // call still returns data or Completed.
                    DownloadFiles(startParam);
                }
            }
        }
    }
}
