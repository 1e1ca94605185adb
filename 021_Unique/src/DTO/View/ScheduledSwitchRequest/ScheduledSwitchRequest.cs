using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using TableColumnAttribute = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using TableOrViewAttribute = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;





namespace Unique.DTO.View.ScheduledSwitchRequest
{
    /// <summary>
    /// Column names as the ScheduledSwitchRequest view exposes them. The Column attributes on
    /// DTOBasic and the SchemaName helpers both read these constants.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must match SchemaName.TableOrViewName() and the TableOrView and TableName attribute
        /// arguments on DTOBasic. Each of those holds its own literal.
        /// </summary>
        public const string TableOrViewName = "SetMainScheduledSwitchRequest";

        /// <summary>
        /// SetMainGUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdSetMainGUID = "SetMainGUID";

        /// <summary>
        /// RequestGUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdRequestGUID = "RequestGUID";

        /// <summary>
        /// Order_Number, varchar(20), Not Null
        /// </summary>
        public const string FdOrderNumber = "Order_Number";

        /// <summary>
        /// User_Name, varchar(100), Not Null
        /// </summary>
        public const string FdUserName = "User_Name";

        /// <summary>
        /// Script_Name, varchar(100), Not Null
        /// </summary>
        public const string FdScriptName = "Script_Name";

        /// <summary>
        /// RequestDate, nvarchar2(0), Not Null
        /// </summary>
        public const string FdRequestDate = "RequestDate";

        /// <summary>
        /// Status, tinyint, Not Null
        /// </summary>
        public const string FdStatus = "Status";

        /// <summary>
        /// StartDate, nvarchar2(0), Null
        /// </summary>
        public const string FdStartDate = "StartDate";
    }
    //========================================================================================
    public class SchemaName
    {
        /// <summary>
        /// Not included the schema name, NOT inlcuded the database name.
        /// </summary>
        public string TableOrViewName() { return "SetMainScheduledSwitchRequest"; }

        /// <summary>
        /// Returns the bare column name, or with includeTableName true the view-prefixed name
        /// without quoting. FnSetMainGUID(true) gives "SetMainScheduledSwitchRequest.SetMainGUID".
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSetMainGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnRequestGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdRequestGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnOrderNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrderNumber;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnUserName(bool includeTableName = false)
        {
            string name = SchemaDef.FdUserName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnScriptName(bool includeTableName = false)
        {
            string name = SchemaDef.FdScriptName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnRequestDate(bool includeTableName = false)
        {
            string name = SchemaDef.FdRequestDate;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Status is a Not Null tinyint read into byte. Its range is 0 to 255, and it is never null
        /// on DTOBasic.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string name = SchemaDef.FdStatus;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// StartDate is nullable and maps to DateTime?. A missing value stays null rather than
        /// becoming DateTime.MinValue.
        /// </summary>
        public string FnStartDate(bool includeTableName = false)
        {
            string name = SchemaDef.FdStartDate;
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
    [TableOrView("SetMainScheduledSwitchRequest")]
    [TableName("SetMainScheduledSwitchRequest")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// SetMainGUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSetMainGUID)]
        [Column(SchemaDef.FdSetMainGUID)]
        public Guid SetMainGUID { get; set; }

        /// <summary>
        /// RequestGUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdRequestGUID)]
        [Column(SchemaDef.FdRequestGUID)]
        public Guid RequestGUID { get; set; }

        /// <summary>
        /// Order_Number, varchar(20), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdOrderNumber)]
        [Column(SchemaDef.FdOrderNumber)]
        public string OrderNumber { get; set; }

        /// <summary>
        /// User_Name, varchar(100), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdUserName)]
        [Column(SchemaDef.FdUserName)]
        public string UserName { get; set; }

        /// <summary>
        /// Script_Name, varchar(100), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdScriptName)]
        [Column(SchemaDef.FdScriptName)]
        public string ScriptName { get; set; }

        /// <summary>
        /// RequestDate, nvarchar2(0), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdRequestDate)]
        [Column(SchemaDef.FdRequestDate)]
        public DateTime RequestDate { get; set; }

        /// <summary>
        /// Status, tinyint, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdStatus)]
        [Column(SchemaDef.FdStatus)]
        public byte Status { get; set; }

        /// <summary>
        /// StartDate, nvarchar2(0), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdStartDate)]
        [Column(SchemaDef.FdStartDate)]
        public DateTime? StartDate { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property is a Guid, string, byte or
        /// DateTime, so changing the copy's properties does not touch the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    //========================================================================================
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> { }
}
