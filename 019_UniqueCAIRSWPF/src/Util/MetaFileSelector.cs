/*
 * Wraps the Windows open and save dialogs for JSON metadata files. UserTrySaveFile calls
 * UserSaveFile, which names the file from the storage's first caption through the prefix overload
 * of SelectNewFile and saves with FileHelper only when the user confirms; failures are reported in
 * message boxes. Each dialog method returns the chosen path, or an empty string when the user
 * cancels.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Win32;
using Unique.Meta.Util;

namespace Unique.CAIRS.WPF.Util
{
    public class MetaFileSelector
    {


        /// <summary>
        /// Prefixes passed as filePrefix to name exported files by kind.
        /// </summary>
        public class FilePrefix
        {
            public const string Report = "ReportMetadata";
            public const string RecordLayout = "RecordLayout";
            public const string Analytics = "Analytics";

        }

        public static string SelectNewFile(string fileName)
        {
            SaveFileDialog opendlg = new SaveFileDialog();

            opendlg.FileName = fileName;
            opendlg.DefaultExt = ".JSON";
            opendlg.OverwritePrompt = true;
            opendlg.CheckPathExists = true;
            opendlg.ValidateNames = true;

            if (opendlg.ShowDialog().GetValueOrDefault())
            {
                return opendlg.FileName;
            }
            return string.Empty;
        }

        public static string SelectNewFile(string filePrefix, string caption)
        {
            string cleanCaption = Meta.Util.Builder.CleanKey(caption, false);
            // Caps the cleaned caption at 50 characters: a 70-character caption keeps its first
            // 50, giving Analytics-<50 chars>.JSON.
            cleanCaption = cleanCaption.Substring(0, Math.Min(50, cleanCaption.Length));
            string fileName = filePrefix + "-" + cleanCaption + ".JSON";
            return SelectNewFile(fileName);
        }

        public static void UserTrySaveFile(string filePrefix, MetaJSONStorage metaStorage)
        {
            try
            {
                UserSaveFile(filePrefix, metaStorage);
            }
            catch (Utilities.UniqueException uniqEx)
            {
                // The two message-style exceptions show only their text; any other exception shows
                // ex.ToString, stack trace included.
                System.Windows.MessageBox.Show(uniqEx.Message);
            }
            catch (CoreBase.Exceptions.InformationMessageException infoEx)
            {
                System.Windows.MessageBox.Show(infoEx.Message);
            }
            catch (Exception ex)
            {
                System.Windows.MessageBox.Show("Failed to save configuration metadata file: " + ex.ToString());
            }
        }
        public static void UserSaveFile(string filePrefix, MetaJSONStorage metaStorage)
        {
            // First throws on an empty PrimaryList; under UserTrySaveFile that lands in the
            // general catch and is shown in full.
            string caption = metaStorage.PrimaryList.First().Caption;

            string fileName = MetaFileSelector.SelectNewFile(filePrefix, caption);
            if (string.IsNullOrEmpty(fileName))
                return;

            FileHelper.Save(metaStorage, fileName);
        }

        public static string OpenExistingFile()
        {
            OpenFileDialog opendlg = new OpenFileDialog();

            opendlg.CheckPathExists = true;
            opendlg.CheckFileExists = true;
            opendlg.Multiselect = false;
            opendlg.ReadOnlyChecked = true;
            opendlg.Title = "Select configuration file to import.";
            opendlg.Filter = "JSON files (*.JSON)|*.JSON";

            if (opendlg.ShowDialog().GetValueOrDefault())
            {
                return opendlg.FileName;
            }
            return string.Empty;
        }
    }
}
