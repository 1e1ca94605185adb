namespace Unique.DTO.Table.ProfileMain
{
    /// <summary>
    /// Constants that are the physical names for the columns in the Profile_Main table/view
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These values must equal the names in the Column attributes on DTOBasic. Change both
        /// together or the built SQL will not match the mapping.
        /// </summary>
        public const string TableOrViewName = "Profile_Main";
        public const string FdGUID = "GUID";
        public const string FdProfileName = "Profile_Name";
        public const string FdDescription = "Description";
        public const string FdLimitByOwnership = "Limit_By_Ownership";
        public const string FdDisabled = "Disabled";
    }
}
