/*
 * Holds one archived day's file for a caller: its bytes, file name and whether it is zipped;
 * IsFound is true only when bytes were read.
 */
using System;
using Unique.CoreBase;
using Unique.Utilities;

namespace Unique.Framework.CallRecord
{
    [Serializable]
    public class CallRecordArchiveData
    {
        public Byte[] FileData;
        public bool IsZip;
        public string FileName;

        public bool IsFound
        {
            get
            {
                return FileData != null;
            }
        }
    }
}
