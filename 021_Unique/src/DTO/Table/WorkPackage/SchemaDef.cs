// MetaGenerated
namespace Unique.DTO.Table.WorkPackage
{
    /// <summary>
    /// Struct of the programmed API's for WorkPackage
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Names of the WorkPackage table and its columns as compile-time constants. SchemaName
        /// repeats the same strings as literals rather than reading these constants, so a renamed
        /// column must be changed in both places.
        /// </summary>
        public const string TableOrViewName = "WorkPackage";
        public const string FdGUID = "GUID";
        public const string FdProjectGUID = "ProjectGUID";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdCircuitGUID = "CircuitGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdAuthCodeGUID = "AuthCodeGUID";
        public const string FdCellPhoneGUID = "CellPhoneGUID";
        public const string FdGeneralTaskGUID = "GeneralTaskGUID";
        /// <summary>
        /// The column strings keep the underscores that the constant names drop, so callers must
        /// use the constant's value, not its identifier spelling, when they need the real column
        /// name.
        /// </summary>
        public const string FdCancelDate = "Cancel_Date";
        public const string FdCompletionDate = "Completion_Date";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdRequestNotes = "Request_Notes";
        public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";
        public const string FdCiscoPhoneGUID = "CiscoPhoneGUID";
    }
}
