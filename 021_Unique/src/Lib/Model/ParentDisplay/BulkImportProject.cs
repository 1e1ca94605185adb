/*
 * Extends the bulk import project display model with one child collection for each related table,
 * and each collection is tied back to the project through its GUID. Every collection has a
 * ForeignKey attribute. Its SourceColumn is this record's GUID and its TargetColumn is the child
 * table's BulkImportProjectGUID, so any code that reads these attributes can find every row that
 * belongs to one project. The class declares no methods. The collections are plain auto-properties
 * and stay null until something outside the class assigns them.
 */
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// The base type is written in full because this class has the same simple name as the display
    /// model it extends. Inside this namespace, the bare name BulkImportProject would refer to this
    /// class itself.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProject : Unique.Lib.Model.Display.BulkImportProject
    {
        #region Children
        /// <summary>
        /// Each child entry repeats the same pattern: a ForeignKey attribute naming the child table
        /// and its link column, then Ignore, then the typed collection. TargetTable is a separate
        /// string from the element type name, and the entries below show that the two do not always
        /// match.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectHardwareDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectHardwareDefault> BulkImportProjectHardwareDefaultRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectLocationDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectLocationDefault> BulkImportProjectLocationDefaultRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectStandardDirectoryDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectStandardDirectoryDefault> BulkImportProjectStandardDirectoryDefaultRecords {get;set;}
        /// <summary>
        /// The target is an association table, so this collection holds link rows between the
        /// project and billed assignments that carry the project's GUID in BulkImportProjectGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentBulkImportProjectAssoc", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentBulkImportProjectAssoc> BilledAssignmentBulkImportProjectAssocRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectStandardSetDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectStandardSetDefault> BulkImportProjectStandardSetDefaultRecords {get;set;}
        /// <summary>
        /// This TargetTable string has a tbl prefix that the element type
        /// BulkImportProjectWorkOrderDefault lacks, so the table name here cannot be derived from
        /// the type name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "tblBulkImportProjectWorkOrderDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectWorkOrderDefault> BulkImportProjectWorkOrderDefaultRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobBulkImportProjectAssoc", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobBulkImportProjectAssoc> PreventiveMaintenanceJobBulkImportProjectAssocRecords {get;set;}
        /// <summary>
        /// The property has no initializer, so it is null rather than empty until it is assigned.
        /// Code that enumerates it before anything fills it needs a null check.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCellPhone", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCellPhone> BulkImportCellPhoneRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportFile", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportFile> BulkImportFileRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportHardware", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportHardware> BulkImportHardwareRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectAccountingDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectAccountingDefault> BulkImportProjectAccountingDefaultRecords {get;set;}
        /// <summary>
        /// The table name is plural, BulkImportProjectAccountingSettings, while the element type is
        /// singular. Renaming the type must leave this string as it is.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectAccountingSettings", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectAccountingSetting> BulkImportProjectAccountingSettingRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectCellPhoneDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectCellPhoneDefault> BulkImportProjectCellPhoneDefaultRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectCircuitDefault", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectCircuitDefault> BulkImportProjectCircuitDefaultRecords {get;set;}
        /// <summary>
        /// This entry has the same split as the accounting settings entry: the table name
        /// BulkImportProjectFacilitiesSettings is plural and the element type is singular.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectFacilitiesSettings", TargetColumn = "BulkImportProjectGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectFacilitiesSetting> BulkImportProjectFacilitiesSettingRecords {get;set;}
        #endregion
    }
}
