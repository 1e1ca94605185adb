/*
 * Maps the WorkOrderField table, whose rows carry an order GUID, a table name, a standard field
 * name, a Value, an ExtendedValue and two flags, besides their own GUID. SchemaDef and SchemaName
 * give the column names, as constants and as methods with an optional table prefix. DTOBasic maps
 * a row, Compare tests every column for equality, and Query supplies a helper typed on DTOBasic
 * and SchemaName. A row is keyed by the combination of order, table name and standard field name,
 * not by its GUID.
 */
namespace Unique.DTO.Table.WorkOrderField
{
    public class SchemaDef
    {
		public const string TableOrViewName = "WorkOrderField";
		public const string FdGUID = "GUID";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdTableName = "Table_Name";
		public const string FdStandardFieldName = "Standard_Field_Name";
		public const string FdValue = "Value";
		public const string FdExtendedValue = "ExtendedValue";
		public const string FdIsOptional = "IsOptional";
		public const string FdIsComponent = "IsComponent";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "WorkOrderField";
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnOrderGUID(bool includeTableName = false)
		{
			string columnName = "OrderGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnTableName(bool includeTableName = false)
		{
			string columnName = "Table_Name";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnStandardFieldName(bool includeTableName = false)
		{
			// FnStandardFieldName(true) returns "WorkOrderField.Standard_Field_Name", while the
			// default of false returns just "Standard_Field_Name".
			string columnName = "Standard_Field_Name";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnValue(bool includeTableName = false)
		{
			string columnName = "Value";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnExtendedValue(bool includeTableName = false)
		{
			string columnName = "ExtendedValue";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnIsOptional(bool includeTableName = false)
		{
			string columnName = "IsOptional";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
		public string FnIsComponent(bool includeTableName = false)
		{
			string columnName = "IsComponent";
			if (includeTableName)
			{
				columnName = "WorkOrderField." + columnName;
			}
			return columnName;
		}
    }

	/// <summary>
	/// Both attribute sets mark a three-column key: OrderGUID, Table_Name and Standard_Field_Name.
	/// GUID carries no key attribute on either side, so lookups by key go through those three
	/// columns. The NPoco key string lists them in a different order from the properties.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("WorkOrderField")]
	[Unique.Lib.NPoco.TableName("WorkOrderField")]
	[Unique.Lib.NPoco.PrimaryKey("OrderGUID,Standard_Field_Name,Table_Name")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
		[Unique.Lib.NPoco.Column("OrderGUID")]
		public System.Guid OrderGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("Table_Name")]
		[Unique.Lib.NPoco.Column("Table_Name")]
		public string TableName { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("Standard_Field_Name")]
		[Unique.Lib.NPoco.Column("Standard_Field_Name")]
		public string StandardFieldName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Value")]
		[Unique.Lib.NPoco.Column("Value")]
		public string Value { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("ExtendedValue")]
		[Unique.Lib.NPoco.Column("ExtendedValue")]
		public string ExtendedValue { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("IsOptional")]
		[Unique.Lib.NPoco.Column("IsOptional")]
		public bool IsOptional { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("IsComponent")]
		[Unique.Lib.NPoco.Column("IsComponent")]
		public bool? IsComponent { get; set; }

		/// <summary>
		/// A shallow copy, but with only value-type, nullable and string properties, the copy can
		/// be edited without affecting the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Stops at the first differing column. GUID is checked even though it is not part of the
        /// key, so two rows with the same key but different GUIDs do not match. Strings compare
        /// ordinally with case, and null equals null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.OrderGUID != second.OrderGUID) return false;
            if (first.TableName != second.TableName) return false;
            if (first.StandardFieldName != second.StandardFieldName) return false;
            if (first.Value != second.Value) return false;
            if (first.ExtendedValue != second.ExtendedValue) return false;
            if (first.IsOptional != second.IsOptional) return false;
            if (first.IsComponent != second.IsComponent) return false;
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
