/*
 * Maps one row of the SwitchSyncSetDeviceList view onto a DTO and gives it a query type. Each
 * property carries two Column attributes: the Reflection one takes its name from a SchemaDef
 * constant, and the NPoco one repeats the same name as a literal, so the two must stay equal.
 * Query adds nothing to CommonQuery<DTOBasic>, which takes this DTO as its row type.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.SwitchSyncSetDeviceList
{
	/// <summary>
	/// nameof on the enclosing namespace yields its last segment, "SwitchSyncSetDeviceList", the
	/// same text as SchemaDef.TableOrViewName. With ExplicitColumns, NPoco maps only properties
	/// that carry its Column attribute, so a new property without one is neither read from nor
	/// written to the view.
	/// </summary>
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(nameof(SwitchSyncSetDeviceList))]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase
	{


		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryLineGUID)]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public Guid? DirectoryLineGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumberPlanListingGUID)]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		public Guid? NumberPlanListingGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public Guid? SwitchGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortName)]
		[Unique.Lib.NPoco.Column("Port_Name")]
		public string PortName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryDirectoryLineListingGUID)]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
		public Guid? PrimaryDirectoryLineListingGUID { set; get; }

		/// <summary>
		/// SetGUID is a plain Guid, not Guid?, so unlike the other GUID columns here it cannot hold
		/// null on the object.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetGUID)]
		[Unique.Lib.NPoco.Column("SetGUID")]
		public System.Guid SetGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetTypeGUID)]
		[Unique.Lib.NPoco.Column("SetTypeGUID")]
		public Guid? SetTypeGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetTemplateGUID)]
		[Unique.Lib.NPoco.Column("SetTemplateGUID")]
		public Guid? SetTemplateGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetNameInSwitch)]
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
		public string SetNameInSwitch { set; get; }

		/// <summary>
		/// CardType and Category are byte?, so they hold 0 to 255 or null; ButtonNumber below is a
		/// non-nullable byte with the same 0 to 255 range.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCardType)]
		[Unique.Lib.NPoco.Column("Card_Type")]
		public byte? CardType { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public byte ButtonNumber { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureName)]
		[Unique.Lib.NPoco.Column("Feature_Name")]
		public string FeatureName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdManufacturerFeatureName)]
		[Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
		public string ManufacturerFeatureName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchFeatureText)]
		[Unique.Lib.NPoco.Column("Switch_Feature_Text")]
		public string SwitchFeatureText { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCategory)]
		[Unique.Lib.NPoco.Column("Category")]
		public byte? Category { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLineClassCode)]
		[Unique.Lib.NPoco.Column("Line_Class_Code")]
		public string LineClassCode { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFKMName)]
		[Unique.Lib.NPoco.Column("FKMName")]
		public string FKMName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallPickUpGroupName)]
		[Unique.Lib.NPoco.Column("CallPickUp_GroupName")]
		public string CallPickUpGroupName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIntercomGroupName)]
		[Unique.Lib.NPoco.Column("Intercom_GroupName")]
		public string IntercomGroupName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIntercomAddress)]
		[Unique.Lib.NPoco.Column("Intercom_Address")]
		public string IntercomAddress { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCXGRP)]
		[Unique.Lib.NPoco.Column("CXGRP")]
		public string CXGRP { set; get; }

		/// <summary>
		/// RAX is an int?, the only integer column here wider than a byte.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRAX)]
		[Unique.Lib.NPoco.Column("RAX")]
		public int? RAX { set; get; }


		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property here is a string, a Guid or a
		/// number, so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}


	/// <summary>
	/// Declares no members of its own; all of its behaviour comes from CommonQuery&lt;DTOBasic&gt;.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
