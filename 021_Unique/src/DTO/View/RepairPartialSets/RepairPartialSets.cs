/*
 * Describes the Repair_PartialSets view to the data layer. SchemaDef holds the view name and five
 * column names. SchemaName produces bare or view-qualified column strings from them, and DTOBasic
 * is the row type mapped to the same constants. Query binds the shared CommonQuery base to that
 * row type. Unlike the namespace, the view name contains an underscore, so qualified names come
 * out like "Repair_PartialSets.Port_Name".
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using TableColumnAttribute = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using TableOrViewAttribute = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;




namespace Unique.DTO.View.RepairPartialSets
{
    /// <summary>
    /// Each constant must equal the view's column name exactly. The DTOBasic column attributes and
    /// the Fn methods all read these values.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This name is written again as a literal in SchemaName.TableOrViewName and in both
        /// DTOBasic class attributes, and all four must change together.
        /// </summary>
        public const string TableOrViewName = "Repair_PartialSets";

        /// <summary>
        /// SwitchGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";

        /// <summary>
        /// SetMainGUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdSetMainGUID = "SetMainGUID";

        /// <summary>
        /// Port_Group_Name, varchar(50), Not Null
        /// </summary>
        public const string FdPortGroupName = "Port_Group_Name";

        /// <summary>
        /// Port_Name, varchar(50), Not Null
        /// </summary>
        public const string FdPortName = "Port_Name";

        /// <summary>
        /// Primary_Number, varchar(50), Not Null
        /// </summary>
        public const string FdPrimaryNumber = "Primary_Number";
    }
    //========================================================================================
    public class SchemaName
    {
        /// <summary>
        /// Not included the schema name, NOT inlcuded the database name.
        /// </summary>
        public string TableOrViewName() { return "Repair_PartialSets"; }

        /// <summary>
        /// SwitchGUID is the only nullable column in this view. FnSwitchGUID(true) returns
        /// "Repair_PartialSets.SwitchGUID".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// SetMainGUID is Not Null and maps to a plain Guid in DTOBasic, so every row carries a
        /// value for it.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSetMainGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnPortGroupName(bool includeTableName = false)
        {
            string name = SchemaDef.FdPortGroupName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Port_Name and Port_Group_Name are separate columns, and FnPortName returns "Port_Name"
        /// alone.
        /// </summary>
        public string FnPortName(bool includeTableName = false)
        {
            string name = SchemaDef.FdPortName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Primary_Number is varchar(50) text, so it is compared as a string and keeps any
        /// formatting exactly as stored.
        /// </summary>
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdPrimaryNumber;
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
    [TableOrView("Repair_PartialSets")]
    [TableName("Repair_PartialSets")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// SwitchGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSwitchGUID)]
        [Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// SetMainGUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSetMainGUID)]
        [Column(SchemaDef.FdSetMainGUID)]
        public Guid SetMainGUID { get; set; }

        /// <summary>
        /// Port_Group_Name, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdPortGroupName)]
        [Column(SchemaDef.FdPortGroupName)]
        public string PortGroupName { get; set; }

        /// <summary>
        /// Port_Name, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdPortName)]
        [Column(SchemaDef.FdPortName)]
        public string PortName { get; set; }

        /// <summary>
        /// Primary_Number, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdPrimaryNumber)]
        [Column(SchemaDef.FdPrimaryNumber)]
        public string PrimaryNumber { get; set; }

        /// <summary>
        /// Shallow copy made by MemberwiseClone. Every property is a Guid, a nullable Guid or an
        /// immutable string, so editing the copy leaves the original unchanged. The cast recovers
        /// DTOBasic from the object that MemberwiseClone returns.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    //========================================================================================
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> { }
}
