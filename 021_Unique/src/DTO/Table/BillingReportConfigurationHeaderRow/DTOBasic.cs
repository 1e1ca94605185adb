/*
 * Maps one row of the BillingReportConfigurationHeaderRow table onto a serializable object. Each
 * property carries two column attributes, one read by the reflection helpers and one by the NPoco
 * mapper, and both name the same database column. GUID is the key for both mappers, and Copy gives
 * a detached duplicate for editing.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
	[global::System.Serializable]
	[global::Unique.Lib.NPoco.PrimaryKey("GUID")]
	[TableOrView("BillingReportConfigurationHeaderRow")]
	[TableName("BillingReportConfigurationHeaderRow")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{
		[global::Unique.Utilities.DTO.Reflection.PrimaryKey]
		[global::Unique.Utilities.DTO.Reflection.Column("GUID")]
		[global::Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("ReportConfigurationGUID")]
		[global::Unique.Lib.NPoco.Column("ReportConfigurationGUID")]
		public System.Guid ReportConfigurationGUID{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Position")]
		[global::Unique.Lib.NPoco.Column("Position")]
		public int Position{get;set;}
		/// <summary>
		/// The property name drops the underscores of the column name, so SQL text must use the
		/// column name, for example Element_Type rather than ElementType.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Element_Type")]
		[global::Unique.Lib.NPoco.Column("Element_Type")]
		public short ElementType{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Element_Data_Field")]
		[global::Unique.Lib.NPoco.Column("Element_Data_Field")]
		public System.Nullable<short> ElementDataField{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Text")]
		[global::Unique.Lib.NPoco.Column("Text")]
		public string Text{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Text_And_Data_Output_Option")]
		[global::Unique.Lib.NPoco.Column("Text_And_Data_Output_Option")]
		public byte TextAndDataOutputOption{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Font_Name")]
		[global::Unique.Lib.NPoco.Column("Font_Name")]
		public string FontName{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Font_Size")]
		[global::Unique.Lib.NPoco.Column("Font_Size")]
		public System.Nullable<float> FontSize{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Font_Style")]
		[global::Unique.Lib.NPoco.Column("Font_Style")]
		public System.Nullable<int> FontStyle{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("Begin_Include_Date")]
		[global::Unique.Lib.NPoco.Column("Begin_Include_Date")]
		public System.Nullable<System.DateTime> BeginIncludeDate{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("End_Include_Date")]
		[global::Unique.Lib.NPoco.Column("End_Include_Date")]
		public System.Nullable<System.DateTime> EndIncludeDate{get;set;}
		[global::Unique.Utilities.DTO.Reflection.Column("IncludeForBillingCycleGUID")]
		[global::Unique.Lib.NPoco.Column("IncludeForBillingCycleGUID")]
		public System.Nullable<System.Guid> IncludeForBillingCycleGUID{get;set;}
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
		/// value type or an immutable string, so changing the copy never alters the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
