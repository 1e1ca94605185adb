/*
 * Names and maps the ConfiguredBaseSet view. SchemaDef keeps one constant per column. SchemaName
 * returns each column name either bare or prefixed with "ConfiguredBaseSet." for query text.
 * DTOBasic is filled by NPoco from the columns named in its attributes. All three list the same
 * twelve columns in the same order, so a column change has to be made in each of them.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfiguredBaseSet
{
	/// <summary>
	/// Const fields are copied into callers at compile time, so a new value reaches other
	/// assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
        /// <summary>
        /// SchemaName.TableOrViewName() and each Fn prefix repeat this text as literals rather than
        /// reading it from here.
        /// </summary>
        public const string TableOrViewName = "ConfiguredBaseSet";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Site is a text column here, while SwitchGUID is an identifier.
        /// </summary>
        public const string FdSite = "Site";
        public const string FdPortName = "Port_Name";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        /// <summary>
        /// The three Connectivity_Misc constants differ only in their trailing digit.
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
	}
    /// <summary>
    /// The methods read only SchemaDef constants and keep no state, so one instance can be shared
    /// and called in any order.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfiguredBaseSet";
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "ConfiguredBaseSet.GUID". Every Fn method
        /// here follows this pattern with its own constant.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdGUID;
            // Only a true argument adds the prefix; no quoting or escaping is added in either
            // case.
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnSite(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdSite;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnPortName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPortName;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnDirectoryNumber(true) gives "ConfiguredBaseSet.Directory_Number", and
        /// FnPrimaryNumber(true) gives "ConfiguredBaseSet.Primary_Number".
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnPrimaryNumber(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPrimaryNumber;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnFloor(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdFloor;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnRoom(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdRoom;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnJack(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdJack;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnConnectivityMisc1(true) yields "ConfiguredBaseSet.Connectivity_Misc_1"; the Misc2 and
        /// Misc3 methods change only the digit.
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdConnectivityMisc1;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnConnectivityMisc2(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdConnectivityMisc2;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

        public string FnConnectivityMisc3(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdConnectivityMisc3;
            if (includeTableName)
                fieldName = "ConfiguredBaseSet." + fieldName;

            return fieldName;
        }

    }

	/// <summary>
	/// TableName tells NPoco which source to read, and TableOrView carries the same name for the
	/// reflection helpers. ExplicitColumns maps only the properties that carry a Column attribute.
	/// </summary>
	[Serializable]
	[TableOrView("ConfiguredBaseSet")]
	[TableName("ConfiguredBaseSet")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Each property carries an NPoco Column and a reflection ColumnAttribute with identical
		/// text, and both must change together.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// Nullable, so a row with no value in SwitchGUID reads as null instead of Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
		public Guid? SwitchGUID { get; set; }

		[Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
		public String Site { get; set; }

		[Unique.Lib.NPoco.Column("Port_Name")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Port_Name")]
		public String PortName { get; set; }

		/// <summary>
		/// Directory_Number and Primary_Number are read as strings, so the text comes back exactly
		/// as stored, with no numeric conversion.
		/// </summary>
		[Unique.Lib.NPoco.Column("Directory_Number")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
		public String DirectoryNumber { get; set; }

		[Unique.Lib.NPoco.Column("Primary_Number")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number")]
		public String PrimaryNumber { get; set; }

		[Unique.Lib.NPoco.Column("Floor")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
		public String Floor { get; set; }

		[Unique.Lib.NPoco.Column("Room")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
		public String Room { get; set; }

		[Unique.Lib.NPoco.Column("Jack")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")]
		public String Jack { get; set; }

		[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1")]
		public String ConnectivityMisc1 { get; set; }

		[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2")]
		public String ConnectivityMisc2 { get; set; }

		[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3")]
		public String ConnectivityMisc3 { get; set; }

		/// <summary>
		/// Makes a shallow copy by MemberwiseClone. Every property is a Guid, a nullable Guid or a
		/// string, all immutable, so the copy is independent of the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
	}
}
