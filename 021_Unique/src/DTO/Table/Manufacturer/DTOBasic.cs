using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Manufacturer
{
	/// <summary>
	/// Column-name constants for Manufacturer. Each value must stay equal to the Column attribute
	/// on the matching DTOBasic property.
	/// </summary>
	public class SchemaDef
	{

		public const string TableOrViewName = "Manufacturer"; //. It's the table or view name to which the DTO is associated
		public const string FdGUID = "GUID"; //. The data entry ID that is assigned by Unique.
		public const string FdManufacturerName = "Manufacturer_Name"; //. The name given this vendor by the Micro
		public const string FdShippingAddressLine1 = "Shipping_Address_Line_1"; //. First line of the vendor's address.
		public const string FdShippingAddressLine2 = "Shipping_Address_Line_2"; //. Second line of the vendor's address.
		public const string FdShippingCity = "Shipping_City"; //. The city of the vendor's address
		public const string FdShippingState = "Shipping_State"; //. The state the vendor's address, in the case of a U.S. address.
		public const string FdShippingCountry = "Shipping_Country"; //. The country of the vendor's address, defaulted to USA
		public const string FdShippingPostalCode = "Shipping_Postal_Code"; //. The postal code in the vendor's address.
		public const string FdBillingAddressLine1 = "Billing_Address_Line_1"; //. First line of the vendor's address.
		public const string FdBillingAddressLine2 = "Billing_Address_Line_2"; //. Second line of the vendor's address.
		public const string FdBillingCity = "Billing_City"; //. The city of the vendor's address
		public const string FdBillingState = "Billing_State"; //. The state the vendor's address, in the case of a U.S. address.
		public const string FdBillingCountry = "Billing_Country"; //. The country of the vendor's address, defaulted to USA
		public const string FdBillingPostalCode = "Billing_Postal_Code"; //. The postal code in the vendor's address.
		public const string FdContact = "Contact"; //. The name of the individual, traditionally a sales person, that the laboratory works with for this vendor.
		public const string FdTelephoneNumber = "Telephone_Number"; //. The telephone number for the vendor.
		public const string FdFaxNumber = "Fax_Number"; //. The Fax Number for the vendor.
		public const string FdEmailAddress = "Email_Address"; //. The vendor's e-mail address.
		public const string FdUrl = "Url"; //. The vendor's url, for accessing their web site on the internet.
		public const string FdNotes = "Notes"; //. Micro's notes giving them information they need, e.g. is the vendor needed for companion products, normal orders, etc.

	}
	/// <summary>
	/// Method form of the same names. Passing true prefixes the table, e.g. FnBillingCity(true)
	/// returns "Manufacturer.Billing_City", while false returns "Billing_City".
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() { return "Manufacturer";}
		public string FnGUID(bool includeTableName = false) { var fn = "GUID"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnManufacturerName(bool includeTableName = false) { var fn = "Manufacturer_Name"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingAddressLine1(bool includeTableName = false) { var fn = "Shipping_Address_Line_1"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingAddressLine2(bool includeTableName = false) { var fn = "Shipping_Address_Line_2"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingCity(bool includeTableName = false) { var fn = "Shipping_City"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingState(bool includeTableName = false) { var fn = "Shipping_State"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingCountry(bool includeTableName = false) { var fn = "Shipping_Country"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnShippingPostalCode(bool includeTableName = false) { var fn = "Shipping_Postal_Code"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingAddressLine1(bool includeTableName = false) { var fn = "Billing_Address_Line_1"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingAddressLine2(bool includeTableName = false) { var fn = "Billing_Address_Line_2"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingCity(bool includeTableName = false) { var fn = "Billing_City"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingState(bool includeTableName = false) { var fn = "Billing_State"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingCountry(bool includeTableName = false) { var fn = "Billing_Country"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnBillingPostalCode(bool includeTableName = false) { var fn = "Billing_Postal_Code"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnContact(bool includeTableName = false) { var fn = "Contact"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnTelephoneNumber(bool includeTableName = false) { var fn = "Telephone_Number"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnFaxNumber(bool includeTableName = false) { var fn = "Fax_Number"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnEmailAddress(bool includeTableName = false) { var fn = "Email_Address"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnUrl(bool includeTableName = false) { var fn = "Url"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }
		public string FnNotes(bool includeTableName = false) { var fn = "Notes"; if (includeTableName) { fn = "Manufacturer." + fn; } return fn;  }

	}
	
	/// <summary>
	/// Manufacturer row keyed on GUID. ExplicitColumns makes NPoco map only properties marked
	/// Column, so a property added without Column is neither loaded nor saved.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("Manufacturer"), TableName("Manufacturer"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		/// <summary>
		/// Only the GUID is a value type. Every other column is a string, so any of them can hold
		/// null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Manufacturer_Name"), Unique.Lib.NPoco.Column("Manufacturer_Name")]
		public string ManufacturerName { get; set; }
		
		/// <summary>
		/// Shipping and billing addresses are separate column sets. Nothing in this class copies
		/// one into the other, and each is set and compared on its own.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Shipping_Address_Line_1"), Unique.Lib.NPoco.Column("Shipping_Address_Line_1")]
		public string ShippingAddressLine1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Shipping_Address_Line_2"), Unique.Lib.NPoco.Column("Shipping_Address_Line_2")]
		public string ShippingAddressLine2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Shipping_City"), Unique.Lib.NPoco.Column("Shipping_City")]
		public string ShippingCity { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Shipping_State"), Unique.Lib.NPoco.Column("Shipping_State")]
		public string ShippingState { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Shipping_Country"), Unique.Lib.NPoco.Column("Shipping_Country")]
		public string ShippingCountry { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Shipping_Postal_Code"), Unique.Lib.NPoco.Column("Shipping_Postal_Code")]
		public string ShippingPostalCode { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_Address_Line_1"), Unique.Lib.NPoco.Column("Billing_Address_Line_1")]
		public string BillingAddressLine1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_Address_Line_2"), Unique.Lib.NPoco.Column("Billing_Address_Line_2")]
		public string BillingAddressLine2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_City"), Unique.Lib.NPoco.Column("Billing_City")]
		public string BillingCity { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_State"), Unique.Lib.NPoco.Column("Billing_State")]
		public string BillingState { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_Country"), Unique.Lib.NPoco.Column("Billing_Country")]
		public string BillingCountry { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Billing_Postal_Code"), Unique.Lib.NPoco.Column("Billing_Postal_Code")]
		public string BillingPostalCode { get; set; }
		
		/// <summary>
		/// Contact, phone, fax, e-mail and URL are free text. This class imposes no format or
		/// length on them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Contact"), Unique.Lib.NPoco.Column("Contact")]
		public string Contact { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Telephone_Number"), Unique.Lib.NPoco.Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Fax_Number"), Unique.Lib.NPoco.Column("Fax_Number")]
		public string FaxNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Email_Address"), Unique.Lib.NPoco.Column("Email_Address")]
		public string EmailAddress { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Url"), Unique.Lib.NPoco.Column("Url")]
		public string Url { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Notes"), Unique.Lib.NPoco.Column("Notes")]
		public string Notes { get; set; }
		
		/// <summary>
		/// Shallow copy. Every property is a Guid or an immutable string, so editing the copy
		/// leaves this instance unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
