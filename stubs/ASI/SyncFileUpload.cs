// Stand-in for the outside ASI web service client library (Unique.ASI): storing a switch dump
// that a script run left as a file.
using System;
using System.IO;
using Unique.Lib.Model.Display;

namespace Unique.ASI
{
    public static class SyncFileUpload
    {
        /// <summary>
        /// Stores the report file as a SwitchReport row of the switch, under the given report name.
        /// </summary>
        public static void UploadSwitchReport(string reportFileName, Guid switchGuid, string reportName)
        {
            byte[] data = File.ReadAllBytes(reportFileName);
            var report = new SwitchReport
            {
                SwitchGUID = switchGuid,
                Report_Name = reportName,
                Report_Date = DateTime.Now,
                Report_Data = data,
                Report_Data_Size = data.Length
            };
            report.Save();
        }
    }
}
