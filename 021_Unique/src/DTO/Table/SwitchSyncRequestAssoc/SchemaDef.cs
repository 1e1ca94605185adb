namespace Unique.DTO.Table.SwitchSyncRequestAssoc
{
    /// <summary>
    /// Table and field name constants for the SQL table SwitchSyncRequestAssoc.
    /// This file is generated and should not be edited.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Besides the key, the table holds only two Guid columns: one for the sync request and one
        /// for the data change.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncRequestAssoc";

        ///<summary>
        /// GUID, PK (PrimaryKey), Not Null
        ///</summary>
        public const string FdGUID = "GUID";

        ///<summary>
        /// SwitchSyncRequestGUID, Not Null
        ///</summary>
        public const string FdSwitchSyncRequestGUID = "SwitchSyncRequestGUID";

        ///<summary>
        /// SystemDataChangeGUID, Not Null
        ///</summary>
        public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";

    }
}
