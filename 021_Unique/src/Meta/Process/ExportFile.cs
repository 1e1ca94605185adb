/*
 * Serializable name, folder and full path of one generated export file.
 */
using System;

namespace Unique.Meta.Process
{
    [System.Serializable]
    public class ExportFile {
        public string FileName { get; set; }
        public string FolderPath { get; set; }
        public string PathAndFileName { get; set; }
    }
}
