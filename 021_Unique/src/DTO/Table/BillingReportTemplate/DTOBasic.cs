/*
 * Maps one row of the BillingReportTemplate table onto a serializable object keyed by GUID. The
 * row holds a report name and heading, a selection code, a fiscal year, a billing end-date range,
 * yes/no filters, and optional GUID references to other records. Each property carries matching
 * reflection and NPoco column attributes. Compare checks two instances column by column, Query
 * binds the type to SchemaName, and Copy duplicates an instance.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.BillingReportTemplate
{
	[global::System.Serializable]
	[global::Unique.Lib.NPoco.PrimaryKey("GUID")]
	[TableOrView("BillingReportTemplate")]
	[TableName("BillingReportTemplate")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{
		[global::Unique.Utilities.DTO.Reflection.PrimaryKey]
		[global::Unique.Utilities.DTO.Reflection.Column("GUID")]
		[global::Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Report_Name")]
		[global::Unique.Lib.NPoco.Column("Report_Name")]
		public string ReportName{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Heading_Text")]
		[global::Unique.Lib.NPoco.Column("Heading_Text")]
		public string HeadingText{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Report_Selection")]
		[global::Unique.Lib.NPoco.Column("Report_Selection")]
		public short ReportSelection{get;set;}
		/// <summary>
		/// Fiscal year is held as a string, so Compare matches it ordinally, and a null differs
		/// from any text.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
		[global::Unique.Lib.NPoco.Column("Fiscal_Year")]
		public string FiscalYear{get;set;}
		/// <summary>
		/// The start and end billing end dates are non-nullable, so every template carries both
		/// bounds; a property never assigned stays at DateTime.MinValue in memory.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Start_Billing_End_Date")]
		[global::Unique.Lib.NPoco.Column("Start_Billing_End_Date")]
		public System.DateTime StartBillingEndDate{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("End_Billing_End_Date")]
		[global::Unique.Lib.NPoco.Column("End_Billing_End_Date")]
		public System.DateTime EndBillingEndDate{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Report_Detail")]
		[global::Unique.Lib.NPoco.Column("Report_Detail")]
		public byte ReportDetail{get;set;}
		/// <summary>
		/// These four flags are bool, while MissionFunded below is stored as a byte rather than a
		/// bool.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Exclude_Zero_Cost")]
		[global::Unique.Lib.NPoco.Column("Exclude_Zero_Cost")]
		public bool ExcludeZeroCost{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Exclude_Official")]
		[global::Unique.Lib.NPoco.Column("Exclude_Official")]
		public bool ExcludeOfficial{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Exclude_Unofficial")]
		[global::Unique.Lib.NPoco.Column("Exclude_Unofficial")]
		public bool ExcludeUnofficial{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Show_Separate_Call_Types")]
		[global::Unique.Lib.NPoco.Column("Show_Separate_Call_Types")]
		public bool ShowSeparateCallTypes{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Show_Separate_Vendor_Charges")]
		[global::Unique.Lib.NPoco.Column("Show_Separate_Vendor_Charges")]
		public bool ShowSeparateVendorCharges{get;set;}
		/// <summary>
		/// The GUID references from here down are nullable, so null and Guid.Empty are distinct
		/// values, and Compare treats them as different.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[global::Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public System.Nullable<System.Guid> BillingAccountGUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		[global::Unique.Lib.NPoco.Column("TCOGuid")]
		public System.Nullable<System.Guid> TCOGuid{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[global::Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Nullable<System.Guid> OrganizationGUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Organization_Limit_Scope")]
		[global::Unique.Lib.NPoco.Column("Organization_Limit_Scope")]
		public System.Nullable<byte> OrganizationLimitScope{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("AccountCategoryGUID")]
		[global::Unique.Lib.NPoco.Column("AccountCategoryGUID")]
		public System.Nullable<System.Guid> AccountCategoryGUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
		[global::Unique.Lib.NPoco.Column("Mission_Funded")]
		public byte MissionFunded{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		[global::Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public System.Nullable<System.Guid> BilledHistoryGUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Portal_Generation_Option")]
		[global::Unique.Lib.NPoco.Column("Portal_Generation_Option")]
		public System.Nullable<byte> PortalGenerationOption{get;set;}
		/// <summary>
		/// Returns a shallow copy. Every property is a value type, a nullable value type or an
		/// immutable string, so the copy can be edited without affecting the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
