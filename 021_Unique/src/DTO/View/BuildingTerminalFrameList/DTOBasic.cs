/*
 * Maps one row of the BuildingTerminalFrameList view onto a serializable object. It joins
 * building, frame, terminal, site and address data, plus map position and five general-purpose
 * building fields. Unlike the two connection path DTOs, it also implements GUIDField, and its GUID
 * cannot be null. Each property's reflection and NPoco Column attributes name the same view
 * column, and ExplicitColumns keeps NPoco to those properties. Query in this namespace wraps
 * CommonQuery over this type, and SchemaName returns the same column names as strings.
 */
using System;
using CoreBase = Unique.CoreBase;
using UtilBase = Unique.UtilityBase;
using Ut = Unique.Utilities;
using U = Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.View.BuildingTerminalFrameList
{
	//T210_View_BuildingTerminalFrameList_DTO_DTO_DTOBasic_Summ#Summary: This DTO file was generated for `WelbeNex.BuildingTerminalFrameList` view (transalted into C# classt) to handle its records.  ##
	[Serializable]
	[Ut.DTO.Reflection.TableOrView("BuildingTerminalFrameList")]
	[NPoco.TableName("BuildingTerminalFrameList")]
	[NPoco.ExplicitColumns]
	public partial class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Properties are declared in the same order as SchemaName's methods; mapping goes by the
		/// column attribute names, not by position.
		/// </summary>
		[Ut.DTO.Reflection.Column("Site")]
		[NPoco.Column("Site")]
		public string Site { get; set;}

		[Ut.DTO.Reflection.Column("Building_Type")]
		[NPoco.Column("Building_Type")]
		public string BuildingType { get; set;}

		[Ut.DTO.Reflection.Column("Frame_Name")]
		[NPoco.Column("Frame_Name")]
		public string FrameName { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_Name")]
		[NPoco.Column("Terminal_Name")]
		public string TerminalName { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_ID")]
		[NPoco.Column("Terminal_ID")]
		public string TerminalID { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_Description")]
		[NPoco.Column("Terminal_Description")]
		public string TerminalDescription { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_Type")]
		[NPoco.Column("Terminal_Type")]
		public string TerminalType { get; set;}

		/// <summary>
		/// GUID is a plain Guid here, unlike the nullable GUID of the connection path views, so an
		/// unset instance holds Guid.Empty, never null.
		/// </summary>
		[Ut.DTO.Reflection.Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set;}

		/// <summary>
		/// SiteGUID and BuildingTypeGUID also cannot be null and start as Guid.Empty; SwitchGUID is
		/// the only nullable Guid in this class.
		/// </summary>
		[Ut.DTO.Reflection.Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set;}

		[Ut.DTO.Reflection.Column("Building_Name")]
		[NPoco.Column("Building_Name")]
		public string BuildingName { get; set;}

		/// <summary>
		/// Directory_Building_Name is a separate column from Building_Name, and each has its own
		/// property.
		/// </summary>
		[Ut.DTO.Reflection.Column("Directory_Building_Name")]
		[NPoco.Column("Directory_Building_Name")]
		public string DirectoryBuildingName { get; set;}

		[Ut.DTO.Reflection.Column("Description")]
		[NPoco.Column("Description")]
		public string Description { get; set;}

		[Ut.DTO.Reflection.Column("BuildingTypeGUID")]
		[NPoco.Column("BuildingTypeGUID")]
		public Guid BuildingTypeGUID { get; set;}

		[Ut.DTO.Reflection.Column("Address_Line_1")]
		[NPoco.Column("Address_Line_1")]
		public string AddressLine1 { get; set;}

		[Ut.DTO.Reflection.Column("Address_Line_2")]
		[NPoco.Column("Address_Line_2")]
		public string AddressLine2 { get; set;}

		[Ut.DTO.Reflection.Column("Address_Line_3")]
		[NPoco.Column("Address_Line_3")]
		public string AddressLine3 { get; set;}

		[Ut.DTO.Reflection.Column("Address_Line_4")]
		[NPoco.Column("Address_Line_4")]
		public string AddressLine4 { get; set;}

		/// <summary>
		/// House number is kept as a string, so leading zeros and letters in a value stay as
		/// stored.
		/// </summary>
		[Ut.DTO.Reflection.Column("House_Number")]
		[NPoco.Column("House_Number")]
		public string HouseNumber { get; set;}

		[Ut.DTO.Reflection.Column("Prefix_Directional")]
		[NPoco.Column("Prefix_Directional")]
		public string PrefixDirectional { get; set;}

		[Ut.DTO.Reflection.Column("Street_Name")]
		[NPoco.Column("Street_Name")]
		public string StreetName { get; set;}

		[Ut.DTO.Reflection.Column("Street_Suffix")]
		[NPoco.Column("Street_Suffix")]
		public string StreetSuffix { get; set;}

		[Ut.DTO.Reflection.Column("Post_Directional")]
		[NPoco.Column("Post_Directional")]
		public string PostDirectional { get; set;}

		[Ut.DTO.Reflection.Column("City")]
		[NPoco.Column("City")]
		public string City { get; set;}

		[Ut.DTO.Reflection.Column("State")]
		[NPoco.Column("State")]
		public string State { get; set;}

		[Ut.DTO.Reflection.Column("County")]
		[NPoco.Column("County")]
		public string County { get; set;}

		[Ut.DTO.Reflection.Column("Country")]
		[NPoco.Column("Country")]
		public string Country { get; set;}

		/// <summary>
		/// ZIP is a string as well, so leading zeros and non-digit postal codes are not lost.
		/// </summary>
		[Ut.DTO.Reflection.Column("ZIP")]
		[NPoco.Column("ZIP")]
		public string ZIP { get; set;}

		/// <summary>
		/// The property name drops both underscores and keeps the lower-case "or", giving
		/// AreaorZone for the column Area_or_Zone; SchemaName uses the column form.
		/// </summary>
		[Ut.DTO.Reflection.Column("Area_or_Zone")]
		[NPoco.Column("Area_or_Zone")]
		public string AreaorZone { get; set;}

		/// <summary>
		/// Latitude, Longitude and Elevation are nullable doubles, so a missing position stays null
		/// and cannot be mistaken for 0, which is a real coordinate.
		/// </summary>
		[Ut.DTO.Reflection.Column("Latitude")]
		[NPoco.Column("Latitude")]
		public Double? Latitude { get; set;}

		[Ut.DTO.Reflection.Column("Longitude")]
		[NPoco.Column("Longitude")]
		public Double? Longitude { get; set;}

		[Ut.DTO.Reflection.Column("Elevation")]
		[NPoco.Column("Elevation")]
		public Double? Elevation { get; set;}

		/// <summary>
		/// Nullable, so a row with no switch has null here rather than Guid.Empty.
		/// </summary>
		[Ut.DTO.Reflection.Column("SwitchGUID")]
		[NPoco.Column("SwitchGUID")]
		public Guid? SwitchGUID { get; set;}

		/// <summary>
		/// Five numbered general-purpose string columns, Building_Misc_1 through Building_Misc_5,
		/// each mapped to its own property with the underscores removed.
		/// </summary>
		[Ut.DTO.Reflection.Column("Building_Misc_1")]
		[NPoco.Column("Building_Misc_1")]
		public string BuildingMisc1 { get; set;}

		[Ut.DTO.Reflection.Column("Building_Misc_2")]
		[NPoco.Column("Building_Misc_2")]
		public string BuildingMisc2 { get; set;}

		[Ut.DTO.Reflection.Column("Building_Misc_3")]
		[NPoco.Column("Building_Misc_3")]
		public string BuildingMisc3 { get; set;}

		[Ut.DTO.Reflection.Column("Building_Misc_4")]
		[NPoco.Column("Building_Misc_4")]
		public string BuildingMisc4 { get; set;}

		[Ut.DTO.Reflection.Column("Building_Misc_5")]
		[NPoco.Column("Building_Misc_5")]
		public string BuildingMisc5 { get; set;}

		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property is a Guid, a nullable double or
		/// a string, so changing the copy leaves the original as it was.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
	}
}
