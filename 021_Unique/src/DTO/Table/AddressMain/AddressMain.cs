/*
 * Maps one row of the Address table: a label, street, city, state or province, postal code, ZIP+4,
 * country or region, and an optional address type GUID. SchemaDef and SchemaName give the column
 * names as constants or as methods that can prefix the table name. DTOBasic carries the row under
 * both attribute sets, Compare checks two rows property by property, and Query hands out a helper
 * built from DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AddressMain
{
	/// <summary>
	/// TableOrViewName here is "Address", and SchemaName and the DTOBasic attributes use the same
	/// name, so a rename must touch all three.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "Address";
		public const string FdGUID = "GUID";
		public const string FdAddressLabel = "Address_Label";
		public const string FdStreet = "Street";
		public const string FdCity = "City";
		public const string FdStateProvince = "State_Province";
		public const string FdZipPostal = "Zip_Postal";
		public const string FdZipPlus4 = "ZipPlus4";
		public const string FdCountryRegion = "Country_Region";
		public const string FdAddressType = "Address_Type";
	}

	/// <summary>
	/// The table name is Address_Main, with an underscore, while the namespace is AddressMain. So
	/// FnStreet(true) gives "Address.Street".
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Every Fn method adds the "Address" prefix only when includeTableName is true; the
		/// default returns the bare column, such as "City".
		/// </summary>
		public string TableOrViewName() { return "Address";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAddressLabel(bool includeTableName = false) 
		{
		    string fieldName = "Address_Label";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnStreet(bool includeTableName = false) 
		{
		    string fieldName = "Street";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnCity(bool includeTableName = false) 
		{
		    string fieldName = "City";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnStateProvince(bool includeTableName = false) 
		{
		    string fieldName = "State_Province";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnZipPostal(bool includeTableName = false) 
		{
		    string fieldName = "Zip_Postal";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnZipPlus4(bool includeTableName = false) 
		{
		    string fieldName = "ZipPlus4";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnCountryRegion(bool includeTableName = false) 
		{
		    string fieldName = "Country_Region";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAddressType(bool includeTableName = false) 
		{
		    string fieldName = "Address_Type";
		    if (includeTableName)
		    {
		        fieldName = "Address" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	/// <summary>
	/// With ExplicitColumns, the NPoco mapper maps only properties that carry a Column attribute,
	/// so a new property also needs both column attributes.
	/// </summary>
	[Serializable]
	[TableOrView("Address")]
	[TableName("Address")]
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Address_Label")]
		[Unique.Lib.NPoco.Column("Address_Label")]
		public string AddressLabel { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Street")]
		[Unique.Lib.NPoco.Column("Street")]
		public string Street { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("City")]
		[Unique.Lib.NPoco.Column("City")]
		public string City { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("State_Province")]
		[Unique.Lib.NPoco.Column("State_Province")]
		public string StateProvince { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Zip_Postal")]
		[Unique.Lib.NPoco.Column("Zip_Postal")]
		public string ZipPostal { get; set; }
		/// <summary>
		/// The column name is "ZipPlus4" with no underscore, unlike the other address columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ZipPlus4")]
		[Unique.Lib.NPoco.Column("ZipPlus4")]
		public string ZipPlus4 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Country_Region")]
		[Unique.Lib.NPoco.Column("Country_Region")]
		public string CountryRegion { get; set; }
		/// <summary>
		/// A nullable Guid here, while AddressType.DTOBasic.AddressType is a string, so values
		/// cannot be copied directly between the two.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Address_Type")]
		[Unique.Lib.NPoco.Column("Address_Type")]
		public Guid? AddressType { get; set; }

		/// <summary>
		/// MemberwiseClone gives a shallow copy that is still independent, since all properties are
		/// strings, a Guid or a nullable Guid.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first difference in declaration order. Strings compare ordinally,
		/// so "Main St" and "Main St " differ, case matters, and null does not match an empty
		/// string. A null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)										return false;
			if (first.AddressLabel != second.AddressLabel)						return false;
			if (first.Street != second.Street)									return false;
			if (first.City != second.City)										return false;
			if (first.StateProvince != second.StateProvince)					return false;
			if (first.ZipPostal != second.ZipPostal)							return false;
			if (first.ZipPlus4 != second.ZipPlus4)								return false;
			if (first.CountryRegion != second.CountryRegion)					return false;
			if (first.AddressType != second.AddressType)						return false;

			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Returns a new helper on every call.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
