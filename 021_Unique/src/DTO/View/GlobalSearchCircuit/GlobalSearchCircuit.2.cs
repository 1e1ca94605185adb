using System;
using Unique.Utilities.DTO.Enum.KeyValue;
using Unique.Utilities.Common.Enum;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Support.DAO.BusinessRule.PermissionRule;
using Unique.Common;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.GlobalSearchCircuit
{
	/// <summary>
	/// Mapped record for one row of the GlobalSearchCircuit view. The view name appears twice, in
	/// TableOrView and in NPoco's TableName; keep the two identical.
	/// </summary>
	[Serializable()]
	[TableOrView("GlobalSearchCircuit")]

	[TableName("GlobalSearchCircuit")]

	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Each property names its column twice, once per attribute. Both strings must stay equal
		/// to the view's column name.
		/// </summary>
		[Column("GUID")]
		[ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		[Column("SolrCategory")]
		[ColumnAttribute("SolrCategory")]
		public string SolrCategory { get; set; }

		[Column("PrimarySearchField_Circuit_Name")]
		[ColumnAttribute("PrimarySearchField_Circuit_Name")]
		public string PrimarySearchFieldCircuitName { get; set; }

		/// <summary>
		/// CircuitTypeGUID and SiteGUID are non-nullable Guid and cannot represent a NULL from the
		/// view. OrganizationGUID, SubscriberGUID and TCOGuid are Guid? and can.
		/// </summary>
		[Column("CircuitTypeGUID")]
		[ColumnAttribute("CircuitTypeGUID")]
		public Guid CircuitTypeGUID { get; set; }

		[Column("SiteGUID")]
		[ColumnAttribute("SiteGUID")]
		public Guid SiteGUID { get; set; }

		[Column("OrganizationGUID")]
		[ColumnAttribute("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		/// <summary>
		/// Spelled "TCOGuid", unlike the "...GUID" spelling of the other keys. The column string
		/// must keep this exact casing.
		/// </summary>
		[Column("TCOGuid")]
		[ColumnAttribute("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Column("SecondarySearchField_Circuit_Description")]
		[ColumnAttribute("SecondarySearchField_Circuit_Description")]
		public string SecondarySearchFieldCircuitDescription { get; set; }

		/// <summary>
		/// Declared as short, so values must fit in -32768 to 32767.
		/// </summary>
		[Column("SecondarySearchField_Default_Needed_Paths")]
		[ColumnAttribute("SecondarySearchField_Default_Needed_Paths")]
		public short SecondarySearchFieldDefaultNeededPaths { get; set; }

		[Column("SecondarySearchField_Trouble_Restoration_Priority")]
		[ColumnAttribute("SecondarySearchField_Trouble_Restoration_Priority")]
		public string SecondarySearchFieldTroubleRestorationPriority { get; set; }

		[Column("SecondarySearchField_Bandwidth")]
		[ColumnAttribute("SecondarySearchField_Bandwidth")]
		public string SecondarySearchFieldBandwidth { get; set; }

		/// <summary>
		/// Circuit misc columns run from 1 to 20, five more than the cell phone view has.
		/// </summary>
		[Column("SecondarySearchField_Circuit_Misc_1")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_1")]
		public string SecondarySearchFieldCircuitMisc1 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_2")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_2")]
		public string SecondarySearchFieldCircuitMisc2 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_3")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_3")]
		public string SecondarySearchFieldCircuitMisc3 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_4")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_4")]
		public string SecondarySearchFieldCircuitMisc4 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_5")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_5")]
		public string SecondarySearchFieldCircuitMisc5 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_6")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_6")]
		public string SecondarySearchFieldCircuitMisc6 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_7")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_7")]
		public string SecondarySearchFieldCircuitMisc7 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_8")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_8")]
		public string SecondarySearchFieldCircuitMisc8 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_9")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_9")]
		public string SecondarySearchFieldCircuitMisc9 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_10")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_10")]
		public string SecondarySearchFieldCircuitMisc10 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_11")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_11")]
		public string SecondarySearchFieldCircuitMisc11 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_12")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_12")]
		public string SecondarySearchFieldCircuitMisc12 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_13")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_13")]
		public string SecondarySearchFieldCircuitMisc13 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_14")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_14")]
		public string SecondarySearchFieldCircuitMisc14 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_15")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_15")]
		public string SecondarySearchFieldCircuitMisc15 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_16")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_16")]
		public string SecondarySearchFieldCircuitMisc16 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_17")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_17")]
		public string SecondarySearchFieldCircuitMisc17 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_18")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_18")]
		public string SecondarySearchFieldCircuitMisc18 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_19")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_19")]
		public string SecondarySearchFieldCircuitMisc19 { get; set; }

		[Column("SecondarySearchField_Circuit_Misc_20")]
		[ColumnAttribute("SecondarySearchField_Circuit_Misc_20")]
		public string SecondarySearchFieldCircuitMisc20 { get; set; }

		[Column("SecondarySearchField_Notes")]
		[ColumnAttribute("SecondarySearchField_Notes")]
		public string SecondarySearchFieldNotes { get; set; }

		[Column("SecondarySearchField_Site")]
		[ColumnAttribute("SecondarySearchField_Site")]
		public string SecondarySearchFieldSite { get; set; }

		[Column("SecondarySearchField_Circuit_Type")]
		[ColumnAttribute("SecondarySearchField_Circuit_Type")]
		public string SecondarySearchFieldCircuitType { get; set; }

		[Column("SecondarySearchField_Organization_Name")]
		[ColumnAttribute("SecondarySearchField_Organization_Name")]
		public string SecondarySearchFieldOrganizationName { get; set; }

		[Column("SecondarySearchField_First_Name")]
		[ColumnAttribute("SecondarySearchField_First_Name")]
		public string SecondarySearchFieldFirstName { get; set; }

		[Column("SecondarySearchField_Last_Name")]
		[ColumnAttribute("SecondarySearchField_Last_Name")]
		public string SecondarySearchFieldLastName { get; set; }

		[Column("SecondarySearchField_Telephone_Control_Officer_Group")]
		[ColumnAttribute("SecondarySearchField_Telephone_Control_Officer_Group")]
		public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }

		/// <summary>
		/// MemberwiseClone is a shallow copy. Every current member is a Guid, Guid?, short or
		/// string, so changing a property on the copy never affects the original. A mutable
		/// reference-typed member added later would be shared between both.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Binds the shared query type to DTOBasic; it declares nothing of its own.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
