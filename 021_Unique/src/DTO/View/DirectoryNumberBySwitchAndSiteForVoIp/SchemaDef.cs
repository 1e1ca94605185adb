namespace Unique.DTO.View.DirectoryNumberBySwitchAndSiteForVoIp
{
    /// <summary>
    /// Defines the <see cref="SchemaDef" />.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Defines the TableOrViewName.
        /// </summary>
        public const string TableOrViewName = "DirectoryNumberBySwitchAndSiteForVoIp";

        /// <summary>
        /// Defines the FdGUID.
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Defines the FdNumberPlanGUID.
        /// </summary>
        public const string FdNumberPlanGUID = "NumberPlanGUID";

        /// <summary>
        /// Defines the FdDirectoryNumber.
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number";

        /// <summary>
        /// Defines the FdNumberType.
        /// </summary>
        public const string FdNumberType = "Number_Type";

        /// <summary>
        /// Defines the FdPortNumber.
        /// </summary>
        public const string FdPortNumber = "Port_Number";

        /// <summary>
        /// Defines the FdSwitchGUID.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";

        /// <summary>
        /// Defines the FdDirectoryLineGUID.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";

        /// <summary>
        /// Defines the FdOriginatingType.
        /// </summary>
        public const string FdOriginatingType = "Originating_Type";

        /// <summary>
        /// Defines the FdAssignedSwitch.
        /// </summary>
        public const string FdAssignedSwitch = "Assigned_Switch";

        /// <summary>
        /// Defines the FdStatus.
        /// </summary>
        public const string FdStatus = "Status";

        /// <summary>
        /// Defines the FdSiteGUID.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// Defines the FdDateLastDeleted.
        /// </summary>
        public const string FdDateLastDeleted = "Date_Last_Deleted";

        /// <summary>
        /// Defines the FdMonthsBeforeReuse.
        /// </summary>
        public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
    }
}
