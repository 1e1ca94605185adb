/*
 * Event data for a directory update: outcome fields (row state, model state, found and
 * first-button flags, directory result) plus request fields naming the button and initial load.
 */
using System;
using System.Data;
using Microsoft.SqlServer.MessageBox;
using Unique.Framework.StandardDirectory.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    public class StandardDirectoryUpdatedEventArgs : EventArgs
    {
        public DataRowState State { get; set; }
        public ModelState ModelState { get; set; }
        public bool FoundButton { get; set; }
        public DirectoryDataModel DirectoryResult { get; set; }

        public bool IsFirstButton { get; set; }

        //request
        public ButtonItemViewModel WhichButton { get; set; }
        public bool IsInitialLoad { get; set; }
    }


}
