/*
 * Maps the PortalInventoryDSNPhones view for data access through NPoco. SchemaName returns its
 * column names as strings, and DTOBasic is the row object whose attributes tie each property to a
 * column. Query binds the shared CommonQuery base to DTOBasic. SchemaName and DTOBasic cover the
 * same 27 columns in the same order. Each string returned by an Fn method equals the name in the
 * matching Column attribute, so query text built from SchemaName refers to the columns DTOBasic
 * reads back.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalInventoryDSNPhones
{
    /// <summary>
    /// Every method is stateless and builds its result the same way, so calls can come in any order
    /// on any instance. The view name is repeated as a literal in each prefix instead of coming
    /// from TableOrViewName.
    /// </summary>
    public class SchemaName
	{
		public string TableOrViewName()
		{
			// This is the same string given to the TableOrViewAttribute and the TableName
			// attribute on DTOBasic. All three have to change together if the view is renamed.
			return "PortalInventoryDSNPhones";
		}
		
		#region Field Name Functions
		/// <summary>
		/// Only the bool decides whether the prefix and dot are added. FnGUID() returns GUID, and
		/// FnGUID(true) returns PortalInventoryDSNPhones.GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			// The prefix is written out here rather than taken from TableOrViewName, so each
			// method's line carries its own copy of the view name.
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Returns Telephone_Number, which is the column that DTOBasic.TelephoneNumber maps. The
		/// two are linked only through this matching literal.
		/// </summary>
		public string FnTelephoneNumber(bool includeTableName = false)
		{
			string fieldName = "Telephone_Number";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string fieldName = "SiteGUID";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string fieldName = "OrganizationGUID";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldName = "BillingAccountGUID";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string fieldName = "CustomerCodeGUID";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnCustomerCode(bool includeTableName = false)
		{
			string fieldName = "Customer_Code";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Set_Misc_1 to Set_Misc_20 follow the numeric suffix of the method name. For example,
		/// FnSetMisc12(true) gives PortalInventoryDSNPhones.Set_Misc_12.
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_1";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc2(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_2";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc3(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_3";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc4(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_4";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc5(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_5";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc6(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_6";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc7(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_7";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc8(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_8";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc9(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_9";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc10(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_10";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc11(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_11";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc12(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_12";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc13(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_13";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc14(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_14";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc15(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_15";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc16(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_16";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc17(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_17";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc18(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_18";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		public string FnSetMisc19(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_19";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// This is the last of the 27 methods, in the same position as DTOBasic's last property.
		/// Adding a column means adding a method here and a property in DTOBasic that carries both
		/// column attributes.
		/// </summary>
		public string FnSetMisc20(bool includeTableName = false)
		{
			string fieldName = "Set_Misc_20";
			if (includeTableName) fieldName = "PortalInventoryDSNPhones." + fieldName;
			return fieldName;
		}
		#endregion
	}
}

namespace Unique.DTO.View.PortalInventoryDSNPhones
{
	/// <summary>
	/// NPoco's TableName names the view, and ExplicitColumns maps only properties marked with
	/// Column, so a property added without that attribute is ignored. Each property also carries a
	/// second column attribute with the same name, and the class repeats the view name in
	/// TableOrViewAttribute. Every copy of a name has to change together. All properties are Guid?
	/// or string, so a NULL in any column becomes null on the object.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalInventoryDSNPhones")]
	[TableName("PortalInventoryDSNPhones")]
    [ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase
	{
		#region Public Properties
		/// <summary>
		/// GUID
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Column("GUID")]
		public Guid? GUID { get; set; }

		/// <summary>
		/// Telephone_Number
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Telephone_Number")]
        [Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }

		/// <summary>
		/// SiteGUID
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }

		/// <summary>
		/// OrganizationGUID
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		/// <summary>
		/// BillingAccountGUID
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }

		/// <summary>
		/// CustomerCodeGUID
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CustomerCodeGUID")]
        [Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }

		/// <summary>
		/// Customer_Code
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
        [Column("Customer_Code")]
		public string CustomerCode { get; set; }

		/// <summary>
		/// Set_Misc_1
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
        [Column("Set_Misc_1")]
		public string SetMisc1 { get; set; }

		/// <summary>
		/// Set_Misc_2
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
        [Column("Set_Misc_2")]
		public string SetMisc2 { get; set; }

		/// <summary>
		/// Set_Misc_3
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
        [Column("Set_Misc_3")]
		public string SetMisc3 { get; set; }

		/// <summary>
		/// Set_Misc_4
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
        [Column("Set_Misc_4")]
		public string SetMisc4 { get; set; }

		/// <summary>
		/// Set_Misc_5
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
        [Column("Set_Misc_5")]
		public string SetMisc5 { get; set; }

		/// <summary>
		/// Set_Misc_6
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
        [Column("Set_Misc_6")]
		public string SetMisc6 { get; set; }

		/// <summary>
		/// Set_Misc_7
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
        [Column("Set_Misc_7")]
		public string SetMisc7 { get; set; }

		/// <summary>
		/// Set_Misc_8
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
        [Column("Set_Misc_8")]
		public string SetMisc8 { get; set; }

		/// <summary>
		/// Set_Misc_9
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
        [Column("Set_Misc_9")]
		public string SetMisc9 { get; set; }

		/// <summary>
		/// Set_Misc_10
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
        [Column("Set_Misc_10")]
		public string SetMisc10 { get; set; }

		/// <summary>
		/// Set_Misc_11
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
        [Column("Set_Misc_11")]
		public string SetMisc11 { get; set; }

		/// <summary>
		/// Set_Misc_12
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
        [Column("Set_Misc_12")]
		public string SetMisc12 { get; set; }

		/// <summary>
		/// Set_Misc_13
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
        [Column("Set_Misc_13")]
		public string SetMisc13 { get; set; }

		/// <summary>
		/// Set_Misc_14
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
        [Column("Set_Misc_14")]
		public string SetMisc14 { get; set; }

		/// <summary>
		/// Set_Misc_15
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
        [Column("Set_Misc_15")]
		public string SetMisc15 { get; set; }

		/// <summary>
		/// Set_Misc_16
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
        [Column("Set_Misc_16")]
		public string SetMisc16 { get; set; }

		/// <summary>
		/// Set_Misc_17
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
        [Column("Set_Misc_17")]
		public string SetMisc17 { get; set; }

		/// <summary>
		/// Set_Misc_18
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
        [Column("Set_Misc_18")]
		public string SetMisc18 { get; set; }

		/// <summary>
		/// Set_Misc_19
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
        [Column("Set_Misc_19")]
		public string SetMisc19 { get; set; }

		/// <summary>
		/// Set_Misc_20
		/// </summary>
		/// <value>Possible null value: yes.</value>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
        [Column("Set_Misc_20")]
		public string SetMisc20 { get; set; }
		#endregion
		
		/// <summary>
		/// MemberwiseClone
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone returns object, so the cast is required. The copy is shallow, but
			// every property is either a nullable Guid value or a string that cannot be changed in
			// place. Assigning a property on the copy therefore never alters the original.
			return (DTOBasic)MemberwiseClone();
		}

	}
}

namespace Unique.DTO.View.PortalInventoryDSNPhones
{
    /// <summary>
    /// Declares no members of its own. Its only content is the choice of DTOBasic as the type
    /// argument of CommonQuery, so whatever the base defines for its type parameter applies to
    /// DTOBasic and its mapped columns.
    /// </summary>
    public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {}
}
