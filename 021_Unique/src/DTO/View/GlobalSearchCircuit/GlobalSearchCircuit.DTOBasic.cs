/*
 * Maps one row of the GlobalSearchCircuit table or view onto a plain property bag, and provides a
 * query type bound to it. Every property carries two Column attributes with the same column name,
 * one from the NPoco library and one from the project's reflection helpers, so both mappings agree
 * on which column feeds which property. The class holds no logic beyond auto-properties and a Copy
 * method. The Query subclass adds no members and only fixes the generic argument of CommonQuery to
 * this DTO.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.GlobalSearchCircuit
{
	/// <summary>
	/// ExplicitColumns tells NPoco to map only properties that carry its Column attribute, so a new
	/// property added without that attribute is ignored by NPoco. TableOrView and TableName must
	/// both keep naming GlobalSearchCircuit for the two mapping paths to hit the same source.
	/// </summary>
	[Serializable()]
	[TableOrView("GlobalSearchCircuit")]

	[TableName("GlobalSearchCircuit")]

	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Non-nullable Guid, so a DTO that was never filled from a row holds Guid.Empty here. The
		/// two attribute strings must stay identical to each other and to the database column name.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("SolrCategory")]
		[Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
		public string SolrCategory { get; set; }

		/// <summary>
		/// C# property names drop the underscores of the column names:
		/// PrimarySearchField_Circuit_Name becomes PrimarySearchFieldCircuitName. The attribute
		/// string, not the property name, decides which column is read.
		/// </summary>
		[Unique.Lib.NPoco.Column("PrimarySearchField_Circuit_Name")]
		[Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Circuit_Name")]
		public string PrimarySearchFieldCircuitName { get; set; }

		/// <summary>
		/// CircuitTypeGUID and SiteGUID are plain Guid, unlike the three GUID columns that follow.
		/// Changing one of them to Guid? changes what every caller must check.
		/// </summary>
		[Unique.Lib.NPoco.Column("CircuitTypeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CircuitTypeGUID")]
		public Guid CircuitTypeGUID { get; set; }

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }

		/// <summary>
		/// OrganizationGUID, SubscriberGUID and TCOGuid are Guid?, so an absent link is held as
		/// null rather than as Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		/// <summary>
		/// This column is spelled TCOGuid with a lower-case tail, unlike the other GUID columns,
		/// and both attribute strings keep that exact spelling.
		/// </summary>
		[Unique.Lib.NPoco.Column("TCOGuid")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Description")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Description")]
		public string SecondarySearchFieldCircuitDescription { get; set; }

		/// <summary>
		/// The only numeric column apart from the GUIDs. It is held as a 16-bit short, so it ranges
		/// from -32768 to 32767 and defaults to 0, never null.
		/// </summary>
		[Unique.Lib.NPoco.Column("SecondarySearchField_Default_Needed_Paths")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Default_Needed_Paths")]
		public short SecondarySearchFieldDefaultNeededPaths { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Trouble_Restoration_Priority")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Trouble_Restoration_Priority")]
		public string SecondarySearchFieldTroubleRestorationPriority { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Bandwidth")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Bandwidth")]
		public string SecondarySearchFieldBandwidth { get; set; }

		/// <summary>
		/// Misc_1 through Misc_20 are twenty string columns on one naming pattern. The numeric
		/// suffix moves to the end of the property name, so SecondarySearchField_Circuit_Misc_1
		/// becomes SecondarySearchFieldCircuitMisc1.
		/// </summary>
		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_1")]
		public string SecondarySearchFieldCircuitMisc1 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_2")]
		public string SecondarySearchFieldCircuitMisc2 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_3")]
		public string SecondarySearchFieldCircuitMisc3 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_4")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_4")]
		public string SecondarySearchFieldCircuitMisc4 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_5")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_5")]
		public string SecondarySearchFieldCircuitMisc5 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_6")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_6")]
		public string SecondarySearchFieldCircuitMisc6 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_7")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_7")]
		public string SecondarySearchFieldCircuitMisc7 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_8")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_8")]
		public string SecondarySearchFieldCircuitMisc8 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_9")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_9")]
		public string SecondarySearchFieldCircuitMisc9 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_10")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_10")]
		public string SecondarySearchFieldCircuitMisc10 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_11")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_11")]
		public string SecondarySearchFieldCircuitMisc11 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_12")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_12")]
		public string SecondarySearchFieldCircuitMisc12 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_13")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_13")]
		public string SecondarySearchFieldCircuitMisc13 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_14")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_14")]
		public string SecondarySearchFieldCircuitMisc14 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_15")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_15")]
		public string SecondarySearchFieldCircuitMisc15 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_16")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_16")]
		public string SecondarySearchFieldCircuitMisc16 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_17")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_17")]
		public string SecondarySearchFieldCircuitMisc17 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_18")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_18")]
		public string SecondarySearchFieldCircuitMisc18 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_19")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_19")]
		public string SecondarySearchFieldCircuitMisc19 { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Misc_20")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Misc_20")]
		public string SecondarySearchFieldCircuitMisc20 { get; set; }

		/// <summary>
		/// Like the misc series, these remaining secondary search fields are strings and stay null
		/// until a value is assigned or read in.
		/// </summary>
		[Unique.Lib.NPoco.Column("SecondarySearchField_Notes")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Notes")]
		public string SecondarySearchFieldNotes { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
		public string SecondarySearchFieldSite { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Circuit_Type")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Circuit_Type")]
		public string SecondarySearchFieldCircuitType { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name")]
		public string SecondarySearchFieldOrganizationName { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
		public string SecondarySearchFieldFirstName { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
		public string SecondarySearchFieldLastName { get; set; }

		[Unique.Lib.NPoco.Column("SecondarySearchField_Telephone_Control_Officer_Group")]
		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Telephone_Control_Officer_Group")]
		public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }

		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone. Every property here is a Guid, Guid?,
		/// short or string, and strings are immutable, so assigning a property on the copy never
		/// changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// An empty subclass that binds CommonQuery to DTOBasic, so query code can name Query instead
	/// of repeating the generic type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
