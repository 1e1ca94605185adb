/*
 * Maps rows of the ConfiguredItemByAccount view onto DTOBasic through NPoco. Only the row type is
 * declared here, so the column names exist just as the strings inside the Column attributes. Each
 * property carries an NPoco Column and a reflection ColumnAttribute with identical text, which
 * must stay in step.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfiguredItemByAccount
{
	/// <summary>
	/// Serializable allows .NET serialization of instances. ExplicitColumns limits NPoco to the
	/// properties with a Column attribute, and TableName and TableOrView both name the view.
	/// </summary>
	[Serializable]
	[TableOrView("ConfiguredItemByAccount")]
	[TableName("ConfiguredItemByAccount")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Number_or_Name")]
		public String ItemNumberorName { get; set; }

		[Unique.Lib.NPoco.Column("Item_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Type")]
		public String ItemType { get; set; }

		/// <summary>
		/// ItemDeleteDate, BillingStartDate and BillingEndDate are nullable DateTime values, so a
		/// NULL in the column reads as null rather than DateTime.MinValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Item_Delete_Date")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Delete_Date")]
		public DateTime? ItemDeleteDate { get; set; }

		[Unique.Lib.NPoco.Column("Account_Number")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
		public String AccountNumber { get; set; }

		/// <summary>
		/// AccountType and ItemTypeValue are nullable bytes holding values from 0 to 255, while
		/// ItemType and ChargeType are read as text.
		/// </summary>
		[Unique.Lib.NPoco.Column("Account_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Type")]
		public Byte? AccountType { get; set; }

		[Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
		public String Site { get; set; }

		[Unique.Lib.NPoco.Column("Organization_Name")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
		public String OrganizationName { get; set; }

		[Unique.Lib.NPoco.Column("Organization_Path")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
		public String OrganizationPath { get; set; }

		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Start_Date")]
		public DateTime? BillingStartDate { get; set; }

		[Unique.Lib.NPoco.Column("Billing_End_Date")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_End_Date")]
		public DateTime? BillingEndDate { get; set; }

		[Unique.Lib.NPoco.Column("Charge_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Charge_Type")]
		public String ChargeType { get; set; }

		/// <summary>
		/// BillingAccountGuid, SiteGUID and OrganizationGUID are nullable and become null when
		/// their columns are NULL; GUID is not nullable.
		/// </summary>
		[Unique.Lib.NPoco.Column("BillingAccountGuid")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGuid")]
		public Guid? BillingAccountGuid { get; set; }

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		public Guid? SiteGUID { get; set; }

		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		[Unique.Lib.NPoco.Column("ItemTypeValue")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ItemTypeValue")]
		public Byte? ItemTypeValue { get; set; }

		[Unique.Lib.NPoco.Column("Customer_Code")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
		public String CustomerCode { get; set; }

		/// <summary>
		/// Makes a shallow copy by MemberwiseClone. All properties are strings or immutable value
		/// types, so changes to the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
	}
}
