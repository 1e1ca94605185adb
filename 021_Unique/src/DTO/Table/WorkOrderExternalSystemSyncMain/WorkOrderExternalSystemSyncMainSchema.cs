/*
 * Maps the WorkOrderExternalSystemSyncMain table, whose rows hold a system name, a byte type code,
 * a URL, a user name, a password and a description. SchemaDef gives the column names as constants,
 * and SchemaName returns the same names through methods that can add the table prefix. DTOBasic is
 * the row object, mapped column by column through two attribute sets, and Compare tests two rows
 * over all seven columns. Query hands out a helper typed on DTOBasic and SchemaName. Each column
 * string is written out separately in SchemaDef, SchemaName and both attribute sets, so renaming a
 * column means editing each copy.
 */
namespace Unique.DTO.Table.WorkOrderExternalSystemSyncMain
{
    public class SchemaDef
    {
		public const string TableOrViewName = "WorkOrderExternalSystemSyncMain";
		public const string FdGUID = "GUID";
		public const string FdSystemName = "System_Name";
		public const string FdSystemType = "System_Type";
		public const string FdURL = "URL";
		public const string FdUserName = "User_Name";
		public const string FdPassword = "Password";
		public const string FdDescription = "Description";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "WorkOrderExternalSystemSyncMain";
		/// <summary>
		/// Every Fn method follows one pattern: it returns the bare column name, or, with
		/// includeTableName set, the table name, a dot and the column. For example, FnURL(true)
		/// gives "WorkOrderExternalSystemSyncMain.URL". No quoting or brackets are added.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnSystemName(bool includeTableName = false)
		{
			string columnName = "System_Name";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnSystemType(bool includeTableName = false)
		{
			string columnName = "System_Type";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnURL(bool includeTableName = false)
		{
			string columnName = "URL";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnUserName(bool includeTableName = false)
		{
			string columnName = "User_Name";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnPassword(bool includeTableName = false)
		{
			string columnName = "Password";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string columnName = "Description";
			if (includeTableName)
			{
				columnName = "WorkOrderExternalSystemSyncMain." + columnName;
			}
			return columnName;
		}
    }

	/// <summary>
	/// The Unique.Utilities.DTO.Reflection attributes and the Unique.Lib.NPoco attributes name the
	/// same table, key and columns independently, so they must be kept in step. With
	/// ExplicitColumns, only properties carrying a Column attribute are mapped, so a new property
	/// without one is not mapped.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("WorkOrderExternalSystemSyncMain")]
	[Unique.Lib.NPoco.TableName("WorkOrderExternalSystemSyncMain")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("System_Name")]
		[Unique.Lib.NPoco.Column("System_Name")]
		public string SystemName { get; set; }
		/// <summary>
		/// Stored as a byte, so the type code ranges from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("System_Type")]
		[Unique.Lib.NPoco.Column("System_Type")]
		public byte SystemType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("URL")]
		[Unique.Lib.NPoco.Column("URL")]
		public string URL { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
		[Unique.Lib.NPoco.Column("User_Name")]
		public string UserName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Password")]
		[Unique.Lib.NPoco.Column("Password")]
		public string Password { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
		/// string, so setting properties on the copy leaves the original untouched.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing column. Strings compare ordinally and
        /// case-sensitively, and two nulls count as equal. A null argument throws
        /// NullReferenceException when its first property is read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SystemName != second.SystemName) return false;
            if (first.SystemType != second.SystemType) return false;
            if (first.URL != second.URL) return false;
            if (first.UserName != second.UserName) return false;
            if (first.Password != second.Password) return false;
            if (first.Description != second.Description) return false;
            return true;
        }
    }

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
