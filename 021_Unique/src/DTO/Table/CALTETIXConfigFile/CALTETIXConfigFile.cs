/*
 * Describes one database table in several forms: SchemaDef and SchemaName give its table and
 * column names, DTOBasic carries a single row, Compare.IsMatch tests two rows for equal values,
 * and Query pairs the row type with the name source through a generic helper. DTOBasic binds each
 * property to its column twice, once through the Reflection attributes and once through the NPoco
 * ones, so a renamed column has to change in both attribute lists as well as in the name classes.
 * None of these classes keeps state beyond a row's own values, so their members can be called in
 * any order.
 */
namespace Unique.DTO.Table.CALTETIXConfigFile
{
	/// <summary>
	/// Compile-time constants for the CALTETIXConfigFile table and its columns. Const values are copied
	/// into every assembly that uses them, so a changed name takes effect there only after that
	/// assembly is rebuilt. The same names appear in SchemaName and in the Column attributes on
	/// DTOBasic, and all three must stay equal.
	/// </summary>
	public class SchemaDef
	{
		// TableOrView Name
		public const string TableOrViewName = "CALTETIXConfigFile";

		// Field Names
		public const string FdGUID = "GUID";
		/// <summary>
		/// Column names cannot be derived from property names: this one has no underscores while
		/// FdCALTETIXConfigFileCommonName maps to an underscored column, so each constant must be
		/// copied exactly.
		/// </summary>
		public const string FdCALTETIXUserAgentOrSetTypeGUID = "CALTETIXUserAgentOrSetTypeGUID";
		public const string FdCALTETIXConfigFileCommonName = "CALTETIX_Config_File_Common_Name";
		public const string FdServerSubFolderPath = "Server_Sub_Folder_Path";
		public const string FdRecordType = "Record_Type";
		public const string FdCALTETIXConfigFileDescription = "CALTETIX_Config_File_Description";
		public const string FdCALTETIXConfigFileXMLEncoding = "CALTETIX_Config_File_XML_Encoding";
		public const string FdRootTag = "Root_Tag";
		public const string FdDisabled = "Disabled";
	}

	/// <summary>
	/// The Fn methods can prefix the table name. For example, FnRootTag(true) gives
	/// "CALTETIXConfigFile.Root_Tag".
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name with no schema prefix or quoting, and unlike the Fn methods
		/// it takes no flag.
		/// </summary>
		public string TableOrViewName()
		{
			return "CALTETIXConfigFile";
		}

		/// <summary>
		/// Each Fn method starts from the bare column name and prepends the table name and a dot
		/// only when includeTableName is true. Nothing is quoted or escaped, so the result holds
		/// exactly the characters written here.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string objectName = "GUID";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnCALTETIXUserAgentOrSetTypeGUID(bool includeTableName = false)
		{
			string objectName = "CALTETIXUserAgentOrSetTypeGUID";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnCALTETIXConfigFileCommonName(bool includeTableName = false)
		{
			string objectName = "CALTETIX_Config_File_Common_Name";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnServerSubFolderPath(bool includeTableName = false)
		{
			string objectName = "Server_Sub_Folder_Path";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnRecordType(bool includeTableName = false)
		{
			string objectName = "Record_Type";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnCALTETIXConfigFileDescription(bool includeTableName = false)
		{
			string objectName = "CALTETIX_Config_File_Description";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnCALTETIXConfigFileXMLEncoding(bool includeTableName = false)
		{
			string objectName = "CALTETIX_Config_File_XML_Encoding";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnRootTag(bool includeTableName = false)
		{
			string objectName = "Root_Tag";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}

		public string FnDisabled(bool includeTableName = false)
		{
			string objectName = "Disabled";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFile." + objectName;
			}
			return objectName;
		}
	}

    [global::System.Serializable]
    [global::Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXConfigFile")]
	[Unique.Lib.NPoco.TableName("CALTETIXConfigFile")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// MemberwiseClone gives a shallow copy, but every property is a value type, a nullable
		/// value type or an immutable string, so the copy shares nothing that can be changed
		/// through the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		/// <summary>
		/// GUID is the key in both mappings: the Reflection PrimaryKey attribute here and the
		/// class-level NPoco PrimaryKey("GUID"), whose argument names the column rather than the
		/// property.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.PrimaryKey]
		[global::Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public global::System.Guid GUID
		{
			get;
			set;
		}

		/// <summary>
		/// Nullable, so a row can leave this value empty; IsMatch treats two nulls as equal and a
		/// null against any value as different.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("CALTETIXUserAgentOrSetTypeGUID")]
		[Unique.Lib.NPoco.Column("CALTETIXUserAgentOrSetTypeGUID")]
		public global::System.Guid? CALTETIXUserAgentOrSetTypeGUID
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("CALTETIX_Config_File_Common_Name")]
		[Unique.Lib.NPoco.Column("CALTETIX_Config_File_Common_Name")]
		public string CALTETIXConfigFileCommonName
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Server_Sub_Folder_Path")]
		[Unique.Lib.NPoco.Column("Server_Sub_Folder_Path")]
		public string ServerSubFolderPath
		{
			get;
			set;
		}

		/// <summary>
		/// Stored as a byte, so only 0 to 255 fit.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Record_Type")]
		[Unique.Lib.NPoco.Column("Record_Type")]
		public byte RecordType
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("CALTETIX_Config_File_Description")]
		[Unique.Lib.NPoco.Column("CALTETIX_Config_File_Description")]
		public string CALTETIXConfigFileDescription
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("CALTETIX_Config_File_XML_Encoding")]
		[Unique.Lib.NPoco.Column("CALTETIX_Config_File_XML_Encoding")]
		public string CALTETIXConfigFileXMLEncoding
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Root_Tag")]
		[Unique.Lib.NPoco.Column("Root_Tag")]
		public string RootTag
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Disabled")]
		[Unique.Lib.NPoco.Column("Disabled")]
		public bool Disabled
		{
			get;
			set;
		}
	}

	public class Compare
	{
		/// <summary>
		/// Compares every mapped column in declaration order and returns false at the first
		/// difference. Strings use ordinal value equality, with two nulls counting as equal. Both
		/// arguments must be non-null, since a null one throws NullReferenceException on the first
		/// property read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;

			if (first.CALTETIXUserAgentOrSetTypeGUID != second.CALTETIXUserAgentOrSetTypeGUID)
				return false;

			if (first.CALTETIXConfigFileCommonName != second.CALTETIXConfigFileCommonName)
				return false;

			if (first.ServerSubFolderPath != second.ServerSubFolderPath)
				return false;

			if (first.RecordType != second.RecordType)
				return false;

			if (first.CALTETIXConfigFileDescription != second.CALTETIXConfigFileDescription)
				return false;

			if (first.CALTETIXConfigFileXMLEncoding != second.CALTETIXConfigFileXMLEncoding)
				return false;

			if (first.RootTag != second.RootTag)
				return false;

			if (first.Disabled != second.Disabled)
				return false;

			return true;
		}
	}

	/// <summary>
	/// Query takes its shared members from CommonTableQuery&lt;DTOBasic&gt;; GetHelper builds a new
	/// InstanceTableQuery on every call, typed with this table's DTOBasic and SchemaName, so
	/// nothing is cached between calls.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
