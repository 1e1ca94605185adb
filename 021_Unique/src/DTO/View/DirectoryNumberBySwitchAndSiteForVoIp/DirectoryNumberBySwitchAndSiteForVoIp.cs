/*
 * Describes the view DirectoryNumberBySwitchAndSiteForVoIp and its thirteen columns. There is no
 * SchemaDef class here, so SchemaName is the only source of the column names. Its methods return
 * each name alone or prefixed with the view name. DTOBasic holds one row, and each property is
 * tied to its column by an NPoco attribute and by a second Column attribute, which must agree.
 * Query fixes DTOBasic as the row type of CommonQuery and adds no members. The column names are
 * written as separate literals in SchemaName and in the attributes, so a rename must be made in
 * both.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberBySwitchAndSiteForVoIp
{
    public class SchemaName
    {
        public String TableOrViewName()
        {
            // Returns the bare view name with no schema prefix or quoting.
            return "DirectoryNumberBySwitchAndSiteForVoIp";
        }
        public String FnGUID(bool includeTableName = false)
        {
            var coreValue = "GUID";
            // FnGUID(true) returns "DirectoryNumberBySwitchAndSiteForVoIp.GUID", while FnGUID()
            // with the default false returns "GUID".
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnNumberPlanGUID(bool includeTableName = false)
        {
            var coreValue = "NumberPlanGUID";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnDirectoryNumber(bool includeTableName = false)
        {
            var coreValue = "Directory_Number";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnNumberType(bool includeTableName = false)
        {
            var coreValue = "Number_Type";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnPortNumber(bool includeTableName = false)
        {
            var coreValue = "Port_Number";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnSwitchGUID(bool includeTableName = false)
        {
            var coreValue = "SwitchGUID";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnDirectoryLineGUID(bool includeTableName = false)
        {
            var coreValue = "DirectoryLineGUID";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnOriginatingType(bool includeTableName = false)
        {
            var coreValue = "Originating_Type";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnAssignedSwitch(bool includeTableName = false)
        {
            var coreValue = "Assigned_Switch";
            // Assigned_Switch is a separate column from SwitchGUID. DTOBasic reads it as a string,
            // while SwitchGUID is a nullable Guid.
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnStatus(bool includeTableName = false)
        {
            var coreValue = "Status";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnSiteGUID(bool includeTableName = false)
        {
            var coreValue = "SiteGUID";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnDateLastDeleted(bool includeTableName = false)
        {
            var coreValue = "Date_Last_Deleted";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
        public String FnMonthsBeforeReuse(bool includeTableName = false)
        {
            var coreValue = "Months_Before_Reuse";
            return includeTableName ? "DirectoryNumberBySwitchAndSiteForVoIp." + coreValue : coreValue;
        }
    }
    /// <summary>
    /// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a
    /// property without one takes no part in NPoco reads or writes.
    /// </summary>
    [Serializable]
    [TableOrView("DirectoryNumberBySwitchAndSiteForVoIp")]
    [Lib.NPoco.TableName("DirectoryNumberBySwitchAndSiteForVoIp")]
    [Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("NumberPlanGUID")]
        [Lib.NPoco.Column("NumberPlanGUID")]
        public Guid NumberPlanGUID { get; set; }
        [Column("Directory_Number")]
        [Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }
        /// <summary>
        /// Number_Type is a byte, which keeps its values between 0 and 255.
        /// </summary>
        [Column("Number_Type")]
        [Lib.NPoco.Column("Number_Type")]
        public byte NumberType { get; set; }
        [Column("Port_Number")]
        [Lib.NPoco.Column("Port_Number")]
        public string PortNumber { get; set; }
        /// <summary>
        /// SwitchGUID, DirectoryLineGUID and OriginatingType are nullable. GUID, NumberPlanGUID and
        /// SiteGUID are not, so those three always hold a value, even if it is Guid.Empty.
        /// </summary>
        [Column("SwitchGUID")]
        [Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        [Column("DirectoryLineGUID")]
        [Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }
        [Column("Originating_Type")]
        [Lib.NPoco.Column("Originating_Type")]
        public int? OriginatingType { get; set; }
        /// <summary>
        /// Kept as a string; nothing here links it to the SwitchGUID value above.
        /// </summary>
        [Column("Assigned_Switch")]
        [Lib.NPoco.Column("Assigned_Switch")]
        public string AssignedSwitch { get; set; }
        [Column("Status")]
        [Lib.NPoco.Column("Status")]
        public string Status { get; set; }
        [Column("SiteGUID")]
        [Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        /// <summary>
        /// DateLastDeleted may be null. MonthsBeforeReuse below is a plain int that defaults to 0.
        /// </summary>
        [Column("Date_Last_Deleted")]
        [Lib.NPoco.Column("Date_Last_Deleted")]
        public DateTime? DateLastDeleted { get; set; }
        [Column("Months_Before_Reuse")]
        [Lib.NPoco.Column("Months_Before_Reuse")]
        public int MonthsBeforeReuse { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Because every property is a value type or an
        /// immutable string, changing the copy never affects the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    /// <summary>
    /// Declares nothing of its own; all query behaviour comes from CommonQuery with DTOBasic as the
    /// row type.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
