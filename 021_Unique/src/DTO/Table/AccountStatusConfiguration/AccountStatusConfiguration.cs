/*
 * Maps one AccountStatusConfiguration row: a status byte, a type byte, an optional workflow GUID,
 * a description and a flag. SchemaDef and SchemaName supply its column names, as constants or as
 * methods that can prefix the table. DTOBasic carries the row for both the reflection layer and
 * the NPoco mapper. Compare checks two rows, and Query hands out a helper typed on DTOBasic and
 * SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AccountStatusConfiguration
{
	/// <summary>
	/// Column names as const strings, which C# inlines into each caller, so a rename also needs
	/// callers rebuilt and the matching SchemaName method and DTOBasic attributes changed.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "AccountStatusConfiguration";
		public const string FdGUID = "GUID";
		public const string FdAccountStatus = "Account_Status";
		public const string FdAccountType = "Account_Type";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdWorkOrderDescription = "Work_Order_Description";
		public const string FdOverrideDefaultActions = "Override_Default_Actions";
	}

	/// <summary>
	/// Each Fn method returns the bare column name, or with includeTableName set, the table name, a
	/// dot and the column, e.g. FnAccountStatus(true) gives
	/// "AccountStatusConfiguration.Account_Status"; nothing is quoted or bracketed.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return "AccountStatusConfiguration";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAccountStatus(bool includeTableName = false) 
		{
		    string fieldName = "Account_Status";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAccountType(bool includeTableName = false) 
		{
		    string fieldName = "Account_Type";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnWorkFlowGUID(bool includeTableName = false) 
		{
		    string fieldName = "WorkFlowGUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnWorkOrderDescription(bool includeTableName = false) 
		{
		    string fieldName = "Work_Order_Description";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnOverrideDefaultActions(bool includeTableName = false) 
		{
		    string fieldName = "Override_Default_Actions";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusConfiguration" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	[Serializable]
	[TableOrView("AccountStatusConfiguration")]
	[TableName("AccountStatusConfiguration")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Default System.Guid Value = [00000000-0000-0000-0000-000000000000]
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// Held as a byte, so a status can only be 0 through 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Status")]
		[Unique.Lib.NPoco.Column("Account_Status")]
		public byte AccountStatus { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Type")]
		[Unique.Lib.NPoco.Column("Account_Type")]
		public byte AccountType { get; set; }
		/// <summary>
		/// Nullable, so a row may have no workflow; IsMatch treats two nulls as equal and null
		/// against any GUID as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkFlowGUID")]
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		public Guid? WorkFlowGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Work_Order_Description")]
		[Unique.Lib.NPoco.Column("Work_Order_Description")]
		public string WorkOrderDescription { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Override_Default_Actions")]
		[Unique.Lib.NPoco.Column("Override_Default_Actions")]
		public bool OverrideDefaultActions { get; set; }

		/// <summary>
		/// MemberwiseClone gives a shallow copy, which is still independent here because every
		/// property is a value type, a nullable value type or an immutable string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Checks properties in declaration order and returns false at the first difference;
		/// strings compare by ordinal value. A null argument throws NullReferenceException on the
		/// first property read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)										return false;
			if (first.AccountStatus != second.AccountStatus)					return false;
			if (first.AccountType != second.AccountType)						return false;
			if (first.WorkFlowGUID != second.WorkFlowGUID)						return false;
			if (first.WorkOrderDescription != second.WorkOrderDescription)		return false;
			if (first.OverrideDefaultActions != second.OverrideDefaultActions)	return false;

			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on each call, so callers share no state through it.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
