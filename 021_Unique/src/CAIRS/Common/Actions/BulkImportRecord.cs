using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for bulk import records.
    /// </summary>
    public class BulkImportRecord : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "BulkImportRecord";
        /// <summary>
        /// The insert action.
        /// </summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>
        /// The insert begin action.
        /// </summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";
        /// <summary>
        /// The update action.
        /// </summary>
        public const string Update = ClassName + ".UPDATE";
        /// <summary>
        /// The delete action.
        /// </summary>
        public const string Delete = ClassName + ".DELETE";
        /// <summary>
        /// The list action.
        /// </summary>
        public const string List = ClassName + ".LIST";
        /// <summary>
        /// The select action.
        /// </summary>
        public const string Select = ClassName + ".SELECT";
        /// <summary>
        /// The key text is "BulkImportRecord.INSERT.BuildRecords".
        /// </summary>
        public const string BuildRecords = ClassName + ".INSERT.BuildRecords";
        /// <summary>
        /// Filed under INSERT despite the Update in its name. The stored key is
        /// "BulkImportRecord.INSERT.UpdateSyncChangeStatus", and permissions must match that
        /// string, not the member name.
        /// </summary>
        public const string UpdateSyncChangeStatus = ClassName + ".INSERT.UpdateSyncChangeStatus";
        /// <summary>
        /// The settings and default keys below all follow the pattern
        /// "BulkImportRecord.SELECT.&lt;Name&gt;", and each must stay unique within this class.
        /// </summary>
        public const string SelectAccountingSettings = ClassName + ".SELECT.AccountingSettings";
        public const string SelectAccountingDefault = ClassName + ".SELECT.AccountingDefault";
        public const string SelectFacilitiesSettings = ClassName + ".SELECT.FacilitiesSettings";
        public const string SelectLocationDefault = ClassName + ".SELECT.LocationDefault";
        public const string SelectCellPhoneDefault = ClassName + ".SELECT.CellPhoneDefault";
        public const string SelectCircuitDefault = ClassName + ".SELECT.CircuitDefault";
        public const string SelectHardwareDefault = ClassName + ".SELECT.HardwareDefault";
        public const string SelectStandardDirectoryDefault = ClassName + ".SELECT.StandardDirectoryDefault";
        public const string SelectStandardSetDefault = ClassName + ".SELECT.StandardSetDefault";
        public const string SelectWorkOrderDefault = ClassName + ".SELECT.WorkOrderDefault";
        /// <summary>
        /// The key text is "BulkImportRecord.UPDATE.Settings".
        /// </summary>
        public const string UpdateSettings = ClassName + ".UPDATE.Settings";

        #endregion

        #region Public Accessor

        /// <summary>
        /// Gets the delete action.
        /// </summary>
        public string DeleteKey
        {
            get { return Delete; }
        }
        /// <summary>
        /// Gets the insert begin action.
        /// </summary>
        public string InsertBeginKey
        {
            get { return InsertBegin; }
        }
        /// <summary>
        /// Gets the insert action.
        /// </summary>
        public string InsertKey
        {
            get { return Insert; }
        }
        /// <summary>
        /// Gets the list action.
        /// </summary>
        public string ListKey
        {
            // Must stay non-empty, or ActionKeysRequired throws when this class is the primary
            // class.
            get { return List; }
        }
        /// <summary>
        /// Gets the select action.
        /// </summary>
        public string SelectKey
        {
            get { return Select; }
        }
        /// <summary>
        /// Gets the update action.
        /// </summary>
        public string UpdateKey
        {
            get { return Update; }
        }
        /// <summary>
        /// Gets the name of the sub action class.
        /// </summary>
        /// <value>The name of the sub action class.</value>
        public string ActionGroupName
        {
            // Derived from the runtime type name, which makes it the duplicate check key inside an
            // ActionSecurityGroup category.
            get { return StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        #endregion

        #region Virtual Functions

        /// <summary>
        /// Gets all the actions belonging to this sub action class.
        /// </summary>
        /// <param name="includeSubActions">if set to <c>true</c> [include sub actions].</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Basic actions are added first, and the sub actions are added after them.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) {
                GetSubActions(hstActions);
            }

            return hstActions;
        }

        private void GetSubActions(Hashtable hstActions)
        {
            // Every sub action here goes through AddActionStandard, and none lists its execute
            // layers explicitly. A constant declared above is not part of the result until it is
            // also added here.
            AddBasic.AddActionStandard(hstActions, BuildRecords);
            AddBasic.AddActionStandard(hstActions, UpdateSyncChangeStatus);
            AddBasic.AddActionStandard(hstActions, SelectAccountingSettings);
            AddBasic.AddActionStandard(hstActions, SelectAccountingDefault);
            AddBasic.AddActionStandard(hstActions, SelectFacilitiesSettings);
            AddBasic.AddActionStandard(hstActions, SelectLocationDefault);
            AddBasic.AddActionStandard(hstActions, SelectCellPhoneDefault);
            AddBasic.AddActionStandard(hstActions, SelectCircuitDefault);
            AddBasic.AddActionStandard(hstActions, SelectHardwareDefault);
            AddBasic.AddActionStandard(hstActions, SelectStandardDirectoryDefault);
            AddBasic.AddActionStandard(hstActions, SelectStandardSetDefault);
            AddBasic.AddActionStandard(hstActions, SelectWorkOrderDefault);
            AddBasic.AddActionStandard(hstActions, UpdateSettings);

        }


        #endregion

        #region IActionClass

        #endregion
    }
}
