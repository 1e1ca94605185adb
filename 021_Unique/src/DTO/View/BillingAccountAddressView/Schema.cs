/*
 * Describes the BillingAccountAddressView view in three forms: constants holding its column names,
 * a SchemaName class whose methods return those names (optionally prefixed with the view name),
 * and DTOBasic, a row object mapped to the same columns. Query derives from CommonQuery<DTOBasic>
 * and adds nothing, so all querying behaviour comes from that base type working on DTOBasic. The
 * view name is written out in SchemaDef, in SchemaName and in two attributes on DTOBasic, and each
 * column name appears in several places. A rename therefore has to touch every copy.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco; 

namespace Unique.DTO.View.BillingAccountAddressView
{
	/// <summary>
	/// These constants hold the same strings that the SchemaName methods return unprefixed. They
	/// can be used where C# demands a compile-time constant, such as attribute arguments.
	/// </summary>
	public class SchemaDef
{
	public const string TableOrViewName = "BillingAccountAddressView";
	public const string FdBillingAccountGUID = "BillingAccountGUID";
	public const string FdAddressGUID = "AddressGUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdStreet = "Street";
	public const string FdCity = "City";
	public const string FdStateProvince = "State_Province";
	public const string FdZip = "Zip";
	public const string FdZipPlus4 = "ZipPlus4";
	public const string FdAddressType = "Address_Type";
}

	/// <summary>
	/// Holds no state, so any instance gives the same answers; each method returns a fixed string.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
		    return "BillingAccountAddressView";
    	}
		
		/// <summary>
		/// With includeTableName true the result is qualified, for example
		/// "BillingAccountAddressView.BillingAccountGUID". With the default false it is just
		/// "BillingAccountGUID". The other Fn methods follow the same pattern.
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var dataField = "BillingAccountGUID";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnAddressGUID(bool includeTableName = false)
		{
			var dataField = "AddressGUID";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnAccountNumber(bool includeTableName = false)
		{
			var dataField = "Account_Number";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnStreet(bool includeTableName = false)
		{
			var dataField = "Street";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnCity(bool includeTableName = false)
		{
			var dataField = "City";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnStateProvince(bool includeTableName = false)
		{
			var dataField = "State_Province";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnZip(bool includeTableName = false)
		{
			var dataField = "Zip";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnZipPlus4(bool includeTableName = false)
		{
			var dataField = "ZipPlus4";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

		
		public string FnAddressType(bool includeTableName = false)
		{
			var dataField = "Address_Type";
				
			if (includeTableName)
				dataField = "BillingAccountAddressView." + dataField;

			return dataField;
		}

	}
		
	/// <summary>
	/// ExplicitColumns limits NPoco mapping to properties that carry its Column attribute. The
	/// second Column attribute, from the Reflection namespace, gives the same column names to the
	/// project's own reflection code.
	/// </summary>
	[Serializable]
	[TableOrView("BillingAccountAddressView")]
	[Unique.Lib.NPoco.TableName("BillingAccountAddressView")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		
        /// <summary>
        /// Nullable, unlike AddressGUID, so a row whose billing account column is null can still be
        /// represented.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("AddressGUID")]
        [Unique.Lib.NPoco.Column("AddressGUID")]
        public Guid AddressGUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Street")]
        [Unique.Lib.NPoco.Column("Street")]
        public string Street { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("City")]
        [Unique.Lib.NPoco.Column("City")]
        public string City { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("State_Province")]
        [Unique.Lib.NPoco.Column("State_Province")]
        public string StateProvince { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Zip")]
        [Unique.Lib.NPoco.Column("Zip")]
        public string Zip { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("ZipPlus4")]
        [Unique.Lib.NPoco.Column("ZipPlus4")]
        public string ZipPlus4 { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Address_Type")]
        [Unique.Lib.NPoco.Column("Address_Type")]
        public string AddressType { get; set; }
 
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or an
        /// immutable string, so changing the copy never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
	public class Query : CommonQuery<DTOBasic> 
	{}
}
