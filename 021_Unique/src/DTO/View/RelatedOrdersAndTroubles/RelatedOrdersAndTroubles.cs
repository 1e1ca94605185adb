/*
 * Describes the RelatedOrdersAndTroubles view for the data layer. SchemaDef fixes the view name
 * and eleven column names as constants. SchemaName builds bare or view-qualified column strings
 * from those constants, and DTOBasic is the row type whose properties map to the same constants
 * through two column attributes each. The column named Guid is nullable, while RecordGUID is the
 * only identifier column declared Not Null. Only RecordGUID is therefore guaranteed to hold a
 * value on every row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using TableColumnAttribute = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using TableOrViewAttribute = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;





namespace Unique.DTO.View.RelatedOrdersAndTroubles
{
    /// <summary>
    /// Column names mix conventions. Some use underscores (Org_Name, Open_Date) and some do not
    /// (WorkOrderNumber, SiteName). The constants must match the view exactly, while the C#
    /// property names drop underscores throughout.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The same name appears again as a literal in SchemaName.TableOrViewName and in both
        /// DTOBasic class attributes, so all four must change together.
        /// </summary>
        public const string TableOrViewName = "RelatedOrdersAndTroubles";

        /// <summary>
        /// Guid, uniqueidentifier, Null
        /// </summary>
        public const string FdGuid = "Guid";

        /// <summary>
        /// RecordGUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdRecordGUID = "RecordGUID";

        /// <summary>
        /// WorkOrderNumber, varchar(20), Not Null
        /// </summary>
        public const string FdWorkOrderNumber = "WorkOrderNumber";

        /// <summary>
        /// WorkFlowName, varchar(100), Not Null
        /// </summary>
        public const string FdWorkFlowName = "WorkFlowName";

        /// <summary>
        /// Org_Name, varchar(64), Null
        /// </summary>
        public const string FdOrgName = "Org_Name";

        /// <summary>
        /// SiteName, varchar(32), Null
        /// </summary>
        public const string FdSiteName = "SiteName";

        /// <summary>
        /// WorkOrderDesc, varchar(255), Not Null
        /// </summary>
        public const string FdWorkOrderDesc = "WorkOrderDesc";

        /// <summary>
        /// Order_Trouble_Misc_2, varchar(50), Null
        /// </summary>
        public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";

        /// <summary>
        /// Open_Date, date, Null
        /// </summary>
        public const string FdOpenDate = "Open_Date";

        /// <summary>
        /// Current_Status, varchar(255), Not Null
        /// </summary>
        public const string FdCurrentStatus = "Current_Status";

        /// <summary>
        /// Work_Center_Name, varchar(64), Not Null
        /// </summary>
        public const string FdWorkCenterName = "Work_Center_Name";
    }
    //========================================================================================
    public class SchemaName
    {
        /// <summary>
        /// Not included the schema name, NOT inlcuded the database name.
        /// </summary>
        public string TableOrViewName() { return "RelatedOrdersAndTroubles"; }

        /// <summary>
        /// FnGuid(false) gives "Guid" and FnGuid(true) gives "RelatedOrdersAndTroubles.Guid",
        /// unquoted and without a schema. This column is the nullable one and is separate from
        /// RecordGUID.
        /// </summary>
        public string FnGuid(bool includeTableName = false)
        {
            string name = SchemaDef.FdGuid;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// RecordGUID is the only non-null uniqueidentifier column here. FnRecordGUID(true) yields
        /// "RelatedOrdersAndTroubles.RecordGUID".
        /// </summary>
        public string FnRecordGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdRecordGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Work order numbers are varchar(20) text, not integers, so filters built with this name
        /// compare strings.
        /// </summary>
        public string FnWorkOrderNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdWorkOrderNumber;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnWorkFlowName(bool includeTableName = false)
        {
            string name = SchemaDef.FdWorkFlowName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnOrgName(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrgName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnSiteName(bool includeTableName = false)
        {
            string name = SchemaDef.FdSiteName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnWorkOrderDesc(bool includeTableName = false)
        {
            string name = SchemaDef.FdWorkOrderDesc;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// This maps to Order_Trouble_Misc_2. The C# form OrderTroubleMisc2 keeps the digit but
        /// drops every underscore.
        /// </summary>
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrderTroubleMisc2;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Open_Date is a nullable date column carried as DateTime? in DTOBasic, so a row without
        /// an open date can be represented as null.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string name = SchemaDef.FdOpenDate;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Current_Status is free text of up to 255 characters, not a numeric code, so
        /// DTOBasic.CurrentStatus is a string.
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string name = SchemaDef.FdCurrentStatus;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// This is the last column. The Fn methods follow the SchemaDef declaration order, which is
        /// also the DTOBasic property order.
        /// </summary>
        public string FnWorkCenterName(bool includeTableName = false)
        {
            string name = SchemaDef.FdWorkCenterName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
    }
    //========================================================================================
    /// <summary>
    /// This is the basic DTO, includes all information
    /// </summary>
    [Serializable]
    [TableOrView("RelatedOrdersAndTroubles")]
    [TableName("RelatedOrdersAndTroubles")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Guid, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdGuid)]
        [Column(SchemaDef.FdGuid)]
        public Guid? Guid { get; set; }

        /// <summary>
        /// RecordGUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdRecordGUID)]
        [Column(SchemaDef.FdRecordGUID)]
        public Guid RecordGUID { get; set; }

        /// <summary>
        /// WorkOrderNumber, varchar(20), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdWorkOrderNumber)]
        [Column(SchemaDef.FdWorkOrderNumber)]
        public string WorkOrderNumber { get; set; }

        /// <summary>
        /// WorkFlowName, varchar(100), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdWorkFlowName)]
        [Column(SchemaDef.FdWorkFlowName)]
        public string WorkFlowName { get; set; }

        /// <summary>
        /// Org_Name, varchar(64), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdOrgName)]
        [Column(SchemaDef.FdOrgName)]
        public string OrgName { get; set; }

        /// <summary>
        /// SiteName, varchar(32), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSiteName)]
        [Column(SchemaDef.FdSiteName)]
        public string SiteName { get; set; }

        /// <summary>
        /// WorkOrderDesc, varchar(255), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdWorkOrderDesc)]
        [Column(SchemaDef.FdWorkOrderDesc)]
        public string WorkOrderDesc { get; set; }

        /// <summary>
        /// Order_Trouble_Misc_2, varchar(50), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdOrderTroubleMisc2)]
        [Column(SchemaDef.FdOrderTroubleMisc2)]
        public string OrderTroubleMisc2 { get; set; }

        /// <summary>
        /// Open_Date, date, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdOpenDate)]
        [Column(SchemaDef.FdOpenDate)]
        public DateTime? OpenDate { get; set; }

        /// <summary>
        /// Current_Status, varchar(255), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdCurrentStatus)]
        [Column(SchemaDef.FdCurrentStatus)]
        public string CurrentStatus { get; set; }

        /// <summary>
        /// Work_Center_Name, varchar(64), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdWorkCenterName)]
        [Column(SchemaDef.FdWorkCenterName)]
        public string WorkCenterName { get; set; }

        /// <summary>
        /// Shallow copy made by MemberwiseClone. Every property is a value type, a nullable value
        /// type or a string, so the copy can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            // String properties can still be null here even for Not Null columns, because C# does
            // not enforce the view's nullability, and the copy carries those nulls over unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
