/*
 * Maps rows of the WorkPackageRMApprovalDetailList view onto DTOBasic; note that the view name
 * ends in List while the namespace ends in Lst. SchemaDef supplies the constants that the NPoco
 * attributes read, and SchemaName supplies the runtime strings. Each DTOBasic property also
 * repeats its column name as a literal for DtoReflection.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkPackageRMApprovalDetailLst
{
    /// <summary>
    /// Attribute arguments must be constants, which is why DTOBasic reads these and not SchemaName.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkPackageRMApprovalDetailList";
        public const string FdWorkPackageGUID = "WorkPackageGUID";
        public const string FdGUID = "GUID";
        public const string FdWorkOrderProjectGUID = "WorkOrderProjectGUID";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdReviewDate = "Review_Date";
        public const string FdApprovalStatus = "Approval_Status";
        public const string FdNotes = "Notes";
    }


    /// <summary>
    /// Builds the same names at runtime, bare by default or prefixed with the view name. For
    /// example, FnReviewDate(true) gives "WorkPackageRMApprovalDetailList.Review_Date". The strings
    /// repeat SchemaDef rather than reading it, so a rename needs both edits.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() => "WorkPackageRMApprovalDetailList";
        public string FnWorkPackageGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.WorkPackageGUID" : "WorkPackageGUID";
        public string FnGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.GUID" : "GUID";
        public string FnWorkOrderProjectGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.WorkOrderProjectGUID" : "WorkOrderProjectGUID";
        public string FnResourceManagerGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.ResourceManagerGUID" : "ResourceManagerGUID";
        public string FnReviewDate(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.Review_Date" : "Review_Date";
        public string FnApprovalStatus(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.Approval_Status" : "Approval_Status";
        public string FnNotes(bool includeTableName = false) =>
            includeTableName ? "WorkPackageRMApprovalDetailList.Notes" : "Notes";
    }


    /// <summary>
    /// ExplicitColumns means only properties marked with NPoco's Column are mapped; the property
    /// order follows SchemaDef, with WorkPackageGUID listed before GUID.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic:
        IDTOBase, GUIDField
    {
        /// <summary>
        /// WorkPackageGUID, GUID and WorkOrderProjectGUID are non-nullable, so every row is
        /// expected to carry all three; ResourceManagerGUID is the only key that may be null.
        /// </summary>
        [DtoReflection.Column("WorkPackageGUID"), NPoco.Column(SchemaDef.FdWorkPackageGUID)]
        public Guid WorkPackageGUID { get; set; }
        [DtoReflection.Column("GUID"), NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [DtoReflection.Column("WorkOrderProjectGUID"), NPoco.Column(SchemaDef.FdWorkOrderProjectGUID)]
        public Guid WorkOrderProjectGUID { get; set; }
        [DtoReflection.Column("ResourceManagerGUID"), NPoco.Column(SchemaDef.FdResourceManagerGUID)]
        public Guid? ResourceManagerGUID { get; set; }
        /// <summary>
        /// ReviewDate is nullable, while ApprovalStatus is a plain byte that cannot hold null, so
        /// the view is expected to give a status on every row even when no review date is set.
        /// </summary>
        [DtoReflection.Column("Review_Date"), NPoco.Column(SchemaDef.FdReviewDate)]
        public DateTime? ReviewDate { get; set; }
        [DtoReflection.Column("Approval_Status"), NPoco.Column(SchemaDef.FdApprovalStatus)]
        public byte ApprovalStatus { get; set; }
        /// <summary>
        /// Notes is a reference type, so it is null when the column is NULL, with no separate flag.
        /// </summary>
        [DtoReflection.Column("Notes"), NPoco.Column(SchemaDef.FdNotes)]
        public string Notes { get; set; }
        #region Deep Copy

        /// <summary>
        /// A shallow MemberwiseClone is enough here: the members are Guids, nullable structs, a
        /// byte and an immutable string, so the clone is independent of the source.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
        #endregion
    }

}
