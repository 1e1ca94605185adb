/*
 * Maps the AddressType table, a GUID key and an Address_Type string. SchemaDef, SchemaName,
 * DTOBasic, Compare and Query follow the same layout as the other table types.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AddressType
{
	public class SchemaDef
	{
		public const string TableOrViewName = "AddressType";
		public const string FdGUID = "GUID";
		public const string FdAddressType = "Address_Type";
	}

	/// <summary>
	/// FnAddressType(true) gives "AddressType.Address_Type"; without the flag only "Address_Type".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return "AddressType";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "AddressType" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAddressType(bool includeTableName = false) 
		{
		    string fieldName = "Address_Type";
		    if (includeTableName)
		    {
		        fieldName = "AddressType" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	[Serializable]
	[TableOrView("AddressType")]
	[TableName("AddressType")]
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
		/// A string here, while the Address table's Address_Type column maps to a nullable Guid.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Address_Type")]
		[Unique.Lib.NPoco.Column("Address_Type")]
		public string AddressType { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Case-sensitive ordinal string comparison; a null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)										return false;
			if (first.AddressType != second.AddressType)						return false;

			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Each call builds a new helper.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
