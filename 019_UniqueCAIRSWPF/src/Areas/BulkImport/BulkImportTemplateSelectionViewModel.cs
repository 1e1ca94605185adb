/*
 * Holds the persistent state of a bulk-import screen: a history of spreadsheet files and import
 * templates, the selected file and worksheet, and the templates whose column headings match that
 * sheet. Selecting a file starts an async reload of its worksheet names from the XLSX file.
 * Selecting a sheet stores it on the file and starts an async rebuild of the matching-template
 * list. A placeholder "(New Template)" entry heads both template lists until FinalizeTemplateIfNew
 * names it and removes the placeholders. Load builds the object from JSON and sets IsInitialized
 * last, which gates the async reloads. Save writes it back.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;

using Microsoft.SqlServer.MessageBox;
using System.Threading.Tasks;
using Unique.DataFile.XLSX.Reader;
using Unique.Framework.BulkImport;
using Unique.Model;
using Unique.Framework.BulkImport.Model;
using Unique.Bindable;
using Unique.CAIRS.WPF.Element.Form;
using Unique.CAIRS.WPF.Util;
using Newtonsoft.Json;
using Unique.Framework.Storage;

namespace Unique.CAIRS.WPF.Areas.BulkImport
{
    public class BulkImportTemplateSelectionViewModel : BasePropertyManager
    {
        /// <summary>
        /// ConfigName values that mark placeholder entries rather than real templates: the blank
        /// template offered for a new import, and the single entry shown when a sheet cannot be
        /// read or validated.
        /// </summary>
        public const string NEW_TEMPLATE_NAME = "(New Template)";
        public const string ERROR_TEMPLATE_NAME = "(Error loading file)";

        #region Properties

        #region Template History List/Current Template
        /// <summary>
        /// Holds every known template. MatchingTemplateList below holds the subset that fits the
        /// current sheet and is replaced by AfterSheetUpdated.
        /// </summary>
        private ObservableCollection<BulkImportViewModel> m_TemplateHistoryList;
        public ObservableCollection<BulkImportViewModel> TemplateHistoryList
        {
            get { return m_TemplateHistoryList; }
            set
            {
                SetPropertyField<ObservableCollection<BulkImportViewModel>>
                   (ref m_TemplateHistoryList, value, "TemplateHistoryList");
            }
        }

        private ObservableCollection<BulkImportViewModel> m_MatchingTemplateList;
        public ObservableCollection<BulkImportViewModel> MatchingTemplateList
        {
            get { return m_MatchingTemplateList; }
            set
            {
                SetPropertyField<ObservableCollection<BulkImportViewModel>>
                   (ref m_MatchingTemplateList, value, "MatchingTemplateList");
            }
        }

        public event EventHandler TemplateChanged;
        private BulkImportViewModel m_Template;
        public BulkImportViewModel Template
        {
            get { return m_Template; }
            set
            {
                // When SetPropertyField returns true, listeners are notified. A non-null template
                // is also stored on the selected file, so reselecting that file and sheet later
                // restores it.
                if (SetPropertyField<BulkImportViewModel>
                                     (ref m_Template, value, "Template"))
                {
                    if (TemplateChanged != null)
                        TemplateChanged(this, EventArgs.Empty);
                    if (SelectedFile != null && value != null)
                        SelectedFile.LastTemplate = value;
                }
            }
        }

        /// <summary>
        /// The placeholder's name follows the current culture's short date and time formats.
        /// Renaming comes before RemoveSpecialTemplates, so the chosen template no longer carries
        /// the placeholder name and survives the removal.
        /// </summary>
        public void FinalizeTemplateIfNew()
        {
            if (Template.ConfigName == NEW_TEMPLATE_NAME)
            {
                DateTime n = DateTime.Now;
                Template.ConfigName = "Import Template " + n.ToShortDateString()
                                         + " " + n.ToShortTimeString();
            }
            RemoveSpecialTemplates();
        }

        private void RemoveSpecialTemplates()
        {
            RemoveAllTemplatesByName(TemplateHistoryList, NEW_TEMPLATE_NAME);
            RemoveAllTemplatesByName(MatchingTemplateList, NEW_TEMPLATE_NAME);
            RemoveAllTemplatesByName(TemplateHistoryList, ERROR_TEMPLATE_NAME);
            RemoveAllTemplatesByName(MatchingTemplateList, ERROR_TEMPLATE_NAME);
        }

        private void RemoveAllTemplatesByName(ObservableCollection<BulkImportViewModel> lstSource, string templateName)
        {
            // Walks backwards so RemoveAt does not shift entries not yet visited. Every entry with
            // the name is removed, not just the first.
            for (int i = lstSource.Count - 1; i >= 0; i--)
            {
                var itemToRemove = lstSource[i];
                if (itemToRemove.ConfigName == templateName)
                {
                    lstSource.RemoveAt(i);
                }
            }
        }

        /// <summary>
        /// SourceInfo and IsInitialized are set by Load at run time and are not written to JSON. So
        /// IsInitialized stays false while deserialization runs the property setters.
        /// </summary>
        [JsonIgnore]
        public DataImportSourceHelper SourceInfo { get; set; }
        [JsonIgnore]
        public bool IsInitialized { get; set; }

        /// <summary>
        /// Searches only TemplateHistoryList and returns the first placeholder, or null if none
        /// exists.
        /// </summary>
        private BulkImportViewModel TryGetNewTemplate()
        {
            foreach (var bvm in TemplateHistoryList)
            {
                if (bvm.ConfigName == NEW_TEMPLATE_NAME)
                    return bvm;
            }

            return null;
        }

        /// <summary>
        /// The same instance goes to the head of both lists, so a later rename of it shows in both.
        /// </summary>
        private BulkImportViewModel CreateAndInsertNewTemplate()
        {
            var t = new BulkImportViewModel();
            t.ConfigName = NEW_TEMPLATE_NAME;
            TemplateHistoryList.Insert(0, t);
            MatchingTemplateList.Insert(0, t);
            return t;
        }
        #endregion

        #region FileOptionVisibility
        [JsonIgnore]
        private Visibility m_FileOptionVisibility;
        public Visibility FileOptionVisibility
        {
            get { return m_FileOptionVisibility; }
            set
            {
                SetPropertyField<Visibility>
                   (ref m_FileOptionVisibility, value, "FileOptionVisibility");
            }
        }
        #endregion

        #region File History List/Current File
        private ObservableCollection<BulkImportFileModel> m_FileHistoryList;
        public ObservableCollection<BulkImportFileModel> FileHistoryList
        {
            get { return m_FileHistoryList; }
            set
            {
                SetPropertyField<ObservableCollection<BulkImportFileModel>>
                   (ref m_FileHistoryList, value, "FileHistoryList");
            }
        }

        private BulkImportFileModel m_SelectedFile;
        public BulkImportFileModel SelectedFile
        {
            get { return m_SelectedFile; }
            set
            {
                // Swaps the value for the history entry with the same reference or file name,
                // adding it if there is none. SelectedFile is then always an object held in
                // FileHistoryList.
                value = EnsureSelectedFileInList(value);
                if (SetPropertyField<BulkImportFileModel>
                                    (ref m_SelectedFile, value, "SelectedFile"))
                {
                    TryUpdateWorksheetList();
                }
            }
        }

        /// <summary>
        /// Checks entries in order and returns the first that is the same object or has an equal
        /// FileName, using a case-sensitive comparison. Otherwise it inserts the argument at the
        /// head. Example: with history [a.xlsx, b.xlsx], a new model named "b.xlsx" returns the
        /// existing b object and leaves the list unchanged.
        /// </summary>
        public BulkImportFileModel EnsureSelectedFileInList(BulkImportFileModel file)
        {
            foreach (var fileSeen in FileHistoryList)
            {
                if (object.ReferenceEquals(fileSeen, file))
                    return fileSeen;
                if (fileSeen.FileName == file.FileName)
                    return fileSeen;
            }

            FileHistoryList.Insert(0, file);
            return file;
        }

        private List<WorkSheetName> m_WorkSheetList;
        public List<WorkSheetName> WorkSheetList
        {
            get { return m_WorkSheetList; }
            set
            {
                SetPropertyField<List<WorkSheetName>>
                   (ref m_WorkSheetList, value, "WorkSheetList");
            }
        }

        private WorkSheetName m_Sheet;
        public WorkSheetName Sheet
        {
            get { return m_Sheet; }
            set
            {
                // A changed sheet is recorded on the selected file and triggers the
                // matching-template rebuild.
                if (SetPropertyField<WorkSheetName>
                                    (ref m_Sheet, value, "Sheet"))
                {
                    AfterSheetUpdated();
                }
            }
        }

        /// <summary>
        /// Moves an existing entry with the same name to the front, or creates one, and then
        /// selects it. Example: history [a, b, c] plus "c" becomes [c, a, b] with c selected. Null
        /// history entries are skipped, and a null or empty name does nothing.
        /// </summary>
        public void AddAndSelectFile(string file)
        {
            if (string.IsNullOrEmpty(file))
                return; // invalid input

            BulkImportFileModel newFile = null;
            foreach (var iFile in FileHistoryList)
            {
                if (iFile == null)
                    continue;
                if (iFile.FileName != file)
                    continue;

                newFile = iFile; // existing file
                break;
            }

            if (newFile != null)
            {
                // remove existing file from its list position
                FileHistoryList.Remove(newFile);
            }
            else
            {
                // create new file model if no match existed in history
                newFile = new BulkImportFileModel();
                newFile.FileName = file;
            }

            // insert file into position 0
            FileHistoryList.Insert(0, newFile);
            // finally set value selected
            SelectedFile = newFile;
        }

        /// <summary>
        /// Shows a single "Loading..." sheet numbered -1 while the workbook is read on the thread
        /// pool. The file's last sheet is captured first because setting Sheet to the placeholder
        /// makes AfterSheetUpdated overwrite LastUsedSheet.
        /// </summary>
        private async void TryUpdateWorksheetList()
        {
            if (!IsInitialized)
                return;

            var file = SelectedFile == null ? null : SelectedFile.FileName;
            if (string.IsNullOrEmpty(file))
                return;

            var oldSheet = SelectedFile.LastUsedSheet;
            // Negative sheet numbers are treated as no previous sheet, which covers the -1
            // placeholder and error entries.
            if ((oldSheet?.SheetNumber ?? -1) < 0)
                oldSheet = null;

            var lst = new List<WorkSheetName>(1);
            var loadSheetItem = new WorkSheetName(-1, "Loading...");
            lst.Add(loadSheetItem);

            this.Sheet = loadSheetItem;
            this.WorkSheetList = lst;

            var getSheetListTask = GetWorksheetList();
            var result = await getSheetListTask;
            // If the file had no earlier sheet, or the user picked another sheet during the load,
            // the current Sheet is kept. Otherwise the remembered sheet is restored.
            if (oldSheet == null || this.Sheet != loadSheetItem)
                oldSheet = this.Sheet;
            this.WorkSheetList = result;

            this.Sheet = oldSheet;
            // The restored sheet is a different object from the freshly read list, so it is
            // swapped for the entry with the same SheetNumber.
            FixWorksheetAssoc();
        }

        /// <summary>
        /// Makes Sheet the same object as the WorkSheetList entry with its SheetNumber. If no entry
        /// matches, or Sheet is null, Sheet is left unchanged.
        /// </summary>
        private void FixWorksheetAssoc()
        {
            var sheet = Sheet;
            if (sheet != null)
            {
                foreach (var ws in WorkSheetList)
                {
                    if (ws.SheetNumber == sheet.SheetNumber)
                    {
                        Sheet = ws;
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Never throws. A missing file or reader failure becomes one entry numbered -1 whose name
        /// starts with "Error: ", which the other methods treat as no sheet.
        /// </summary>
        private async Task<List<WorkSheetName>> GetWorksheetList()
        {
            List<WorkSheetName> lst = null;
            await Task.Run(() =>
            {
                try
                {
                    if (!File.Exists(SelectedFile.FileName))
                        throw new FileNotFoundException("The file, '" + SelectedFile.FileName + "' was not found.");
                    var xlr = new XLSXReader(SelectedFile.FileName);
                    using (xlr)
                    {
                        xlr.Open();
                        lst = xlr.ListWorksheetNames();
                    }
                }
                catch (Exception exc)
                {
                    lst = new List<WorkSheetName>(1);
                    var wn = new WorkSheetName(-1, "Error: " + exc.Message);
                    lst.Add(wn);
                }
            });
            return lst;
        }

        /// <summary>
        /// LastUsedSheet is recorded even for negative placeholder sheets. Only a real sheet
        /// (number 0 or more) rebuilds the matching list, which is cleared first so stale matches
        /// do not show during the await. The file's last template is then reselected.
        /// </summary>
        private async void AfterSheetUpdated()
        {
            if (!IsInitialized)
                return;
            if (SelectedFile == null)
                return;
            SelectedFile.LastUsedSheet = Sheet;
            if ((Sheet?.SheetNumber ?? -1) >= 0)
            {
                MatchingTemplateList.Clear();
                var getMatchingTemplateTask = GetMatchingTemplateList();
                var result = await getMatchingTemplateTask;
                MatchingTemplateList = new ObservableCollection<BulkImportViewModel>(result);

                if (SelectedFile.LastTemplate != null)
                    Template = SelectedFile.LastTemplate;
            }
        }

        /// <summary>
        /// Reads the header data of the selected sheet on the thread pool. A missing file or a
        /// negative sheet number throws, and the exception surfaces at the caller's await. Column
        /// captions serve as the headings that DoValidateTemplate compares.
        /// </summary>
        private async Task<DataTable> LoadSelectedFileHeading()
        {
            DataTable dtResult = null;

            await Task.Run(() =>
            {
                var file = SelectedFile?.FileName;
                if (!File.Exists(file))
                    throw new FileNotFoundException("The file, '" + file + "' was not found.");

                var selectedSheetNumber = Sheet?.SheetNumber;
                if ((selectedSheetNumber ?? -1) < 0)
                    throw new ApplicationException("Please select a valid sheet.");

                TransferToDataset dt = new TransferToDataset();
                var result = dt.DoTransfer(file, 2, (short)selectedSheetNumber);
                dtResult = result.Tables[0];
            });

            return dtResult;
        }

        /// <summary>
        /// Loads the sheet headings, checks the current Template against them, and throws
        /// ApplicationException when they do not match.
        /// </summary>
        private async void ValidateSelectedTemplate()
        {
            var loadResult = LoadSelectedFileHeading();
            var dtResult = await loadResult;
            var validateTask = ValidateTemplate(dtResult, Template);
            var isValid = await validateTask;

            if (!isValid)
            {
                var error = new ApplicationException("The selected template does not match the selected file and sheet.");
                throw error;
            }
        }
        
        private async Task<bool> ValidateTemplate(DataTable dtResult, BulkImportViewModel item)
        {
            bool isValid = false;
            await Task.Run(() =>
            {
                isValid = DoValidateTemplate(dtResult, item);
            });
            return isValid;
        }

        /// <summary>
        /// A template matches when every field that has a ColumnIndex points inside the sheet and
        /// its Heading equals that column's Caption exactly. Fields without an index are ignored,
        /// an empty field list matches, and a null list does not. Example: Heading "Amount" at
        /// index 3 on a three-column sheet fails, because indexes run 0 to 2.
        /// </summary>
        private bool DoValidateTemplate(DataTable dtResult, BulkImportViewModel item)
        {
            var result = true;
            if (item.ReportFieldList == null)
                return false;
            foreach (var field in item.ReportFieldList)
            {
                if (!field.ColumnIndex.HasValue)
                    continue; // skipping invalid column index
                var colIdxVal = field.ColumnIndex.Value;
                if (colIdxVal >= dtResult.Columns.Count)
                {
                    result = false;
                    break;
                }
                if (!string.Equals(
                        field.Heading,
                        dtResult.Columns[colIdxVal].Caption))
                {
                    result = false;
                    break;
                }
            }

            return result;
        }

        /// <summary>
        /// If the headings cannot be loaded, the result is a single error placeholder. The
        /// new-template placeholder is always included without a check. An exception during
        /// validation appends an error placeholder to whatever matched before it.
        /// </summary>
        private async Task<List<BulkImportViewModel>> GetMatchingTemplateList()
        {
            var lst = new List<BulkImportViewModel>();

            DataTable dtResult;
            try
            {
                var loadResult = LoadSelectedFileHeading();
                dtResult = await loadResult;
            }
            catch (Exception)
            {
                var errorItem = new BulkImportViewModel();
                errorItem.ConfigName = ERROR_TEMPLATE_NAME;
                lst.Add(errorItem);
                return lst;
            }

            await Task.Run(() =>
            {
                try
                {
                    foreach (var item in TemplateHistoryList)
                    {
                        if (item.ConfigName == NEW_TEMPLATE_NAME)
                        {
                            lst.Add(item);
                            continue;
                        }

                        var isValid = DoValidateTemplate(dtResult, item);
                        if (isValid)
                            lst.Add(item);
                    }
                }
                catch (Exception)
                {
                    var item = new BulkImportViewModel();
                    item.ConfigName = ERROR_TEMPLATE_NAME;
                    lst.Add(item);
                }
            });

            return lst;
        }

        /// <summary>
        /// Checks run in order and the first failure throws. A sheet number of -1 covers the
        /// Loading and error placeholders as well as no selection.
        /// </summary>
        public void Validate()
        {
            if (string.IsNullOrEmpty(SelectedFile?.FileName))
                throw new ApplicationException("Please select a file to import.");

            if (!File.Exists(SelectedFile.FileName))
                throw new FileNotFoundException("The file, '" + SelectedFile.FileName + "' was not found.");

            if ((Sheet?.SheetNumber ?? -1) == -1)
                throw new ApplicationException("Please select a worksheet to import from.");
        }

        #endregion

        #region Configuration File IO
        /// <summary>
        /// A missing or unreadable config file yields an empty instance. A placeholder template is
        /// guaranteed at the head of the lists and becomes the selection when none was saved.
        /// IsInitialized is set last, so the setters run during deserialization and setup do not
        /// start worksheet or template loading.
        /// </summary>
        public static BulkImportTemplateSelectionViewModel Load(DataImportSourceHelper sourceInfo)
        {
            var tryLoad = LocalJsonStorage.GetObject<BulkImportTemplateSelectionViewModel>(sourceInfo.ConfigFileName);
            var t = tryLoad ?? new BulkImportTemplateSelectionViewModel(); // if config file does not exist or cannot be loaded, instantiate an empty one

            var newObj = t.TryGetNewTemplate(); // check if we have a special new template

            if (newObj == null)
            {
                // if no special template exists yet, create new instance and add to list at position 0
                newObj = t.CreateAndInsertNewTemplate();
            }

            if (t.Template == null)
            {
                // if we have no template selected, use the top most template in the history
                t.Template = newObj;
            }

            t.SourceInfo = sourceInfo;
            t.FixWorksheetAssoc();

            t.IsInitialized = true;
            return t;
        }

        /// <summary>
        /// PreserveReferencesHandling.Objects writes an object referenced from several places, such
        /// as a template in both lists and in a file's LastTemplate, once with $id/$ref links.
        /// Exceptions are shown in a Windows Forms message box and reported as false.
        /// </summary>
        public bool Save(bool showErrorOnFailure)
        {
            try
            {
                var settings = new Newtonsoft.Json.JsonSerializerSettings();
                settings.PreserveReferencesHandling = Newtonsoft.Json.PreserveReferencesHandling.Objects;
                var result = LocalJsonStorage.TrySaveObject(
                    this.SourceInfo.ConfigFileName,
                    this,
                    showErrorOnFailure,
                    settings);
                return result;
            }
            catch (Exception exc)
            {
                System.Windows.Forms.MessageBox.Show(exc.Message);
                return false;
            }
        }

        private void InitTemplateHistoryList()
        {
            TemplateHistoryList = new ObservableCollection<BulkImportViewModel>();
            MatchingTemplateList = new ObservableCollection<BulkImportViewModel>();
        }

        private void InitFileHistoryList()
        {
            FileHistoryList = new ObservableCollection<BulkImportFileModel>();
        }
        #endregion

        #region Sundry Wrapper Properties
        /// <summary>
        /// Creating the lists here means the code that walks or inserts into them never sees null
        /// on a new instance.
        /// </summary>
        public BulkImportTemplateSelectionViewModel()
        {
            InitTemplateHistoryList();
            InitFileHistoryList();
        }

        private string m_SelectedConfigName;

        public string SelectedConfigName
        {
            get { return m_SelectedConfigName; }
            set
            {
                // On change, the new name is copied onto the current Template. With no template
                // selected, only the value is stored.
                if (SetPropertyField<string>
                                    (ref m_SelectedConfigName, value, "SelectedConfigName"))
                {
                    if (Template == null)
                        return;
                    Template.ConfigName = value;
                }
            }
        }
        #endregion
        #endregion

        /// <summary>
        /// Deep-copies the current template through a JSON round trip, so the copy shares no
        /// serialized objects with the original. The copy is added only to TemplateHistoryList and
        /// then selected. Cancelling or leaving the name empty does nothing.
        /// </summary>
        internal void CopySelectedTemplate()
        {
            var inputVm = InputWindow.ShowInput(
                   "Enter a name for the new copy of this bulk import template",
                   "New Template Name",
                   "Copy of " + Template.ConfigName);
            if (inputVm.IsCancelled)
                return;
            if (string.IsNullOrEmpty(inputVm.UserInput))
                return;

            var serObj = JsonConvert.SerializeObject(Template);
            var clone = JsonConvert.DeserializeObject<BulkImportViewModel>(serObj);
            clone.ConfigName = inputVm.UserInput;
            TemplateHistoryList.Insert(0, clone);
            Template = clone;
        }

        /// <summary>
        /// Renames the current template in place. Cancelling or an empty name leaves it unchanged,
        /// and errors are shown through Message.ShowError.
        /// </summary>
        internal void RenameSelectedTemplate()
        {
            try
            {
                var inputVm = InputWindow.ShowInput(
                    "Enter a new name for the bulk import template",
                    "Template Name",
                    Template.ConfigName);
                if (inputVm.IsCancelled)
                    return;
                if (string.IsNullOrEmpty(inputVm.UserInput))
                    return;

                Template.ConfigName = inputVm.UserInput;
            }
            catch (Exception exc)
            {
                Message.ShowError(exc);
            }
        }

        /// <summary>
        /// Raised only through OnReloadDataNeeded. The null-conditional call does nothing when
        /// there are no subscribers.
        /// </summary>
        public event EventHandler ReloadDataNeeded;
        public void OnReloadDataNeeded()
        {
            ReloadDataNeeded?.Invoke(this, EventArgs.Empty);
        }
    }


}
