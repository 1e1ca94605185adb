/*
 * Maps rows of the ConfiguredSets view onto DTOBasic and exposes Query as the typed query for that
 * view. Every property carries an NPoco Column attribute and a reflection Column attribute that
 * name the same column. Data moves from the view's columns into the properties. Beyond that the
 * class has no logic except Copy, which duplicates a row object. Column names are written out only
 * inside the attributes, so a renamed column must be changed in both attributes of its property.
 */
using System;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConfiguredSets
{
    /// <summary>
    /// TableOrView and TableName both name "ConfiguredSets", so renaming the view means changing
    /// both. ExplicitColumns limits the mapping to properties that carry the NPoco Column
    /// attribute.
    /// </summary>
    [Serializable]
    [TableOrView("ConfiguredSets")]
    [TableName("ConfiguredSets")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
		
		/// <summary>
		/// GUID and SiteGUID are plain Guid properties, unlike the nullable ones below, so they
		/// cannot hold a NULL from the view.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }

		/// <summary>
		/// Nullable, so a row whose SwitchGUID column is NULL maps to null.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Nullable<System.Guid> SwitchGUID { get; set; }

		[Unique.Lib.NPoco.Column("Organization")]
		[Unique.Utilities.DTO.Reflection.Column("Organization")]
		public string Organization { get; set; }

		/// <summary>
		/// The column text keeps the underscore ("Organization_Path") while the property drops it.
		/// This is a separate column from Organization, not one computed from it here.
		/// </summary>
		[Unique.Lib.NPoco.Column("Organization_Path")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
		public string OrganizationPath { get; set; }

		[Unique.Lib.NPoco.Column("Primary_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
		public string PrimaryNumber { get; set; }

		[Unique.Lib.NPoco.Column("Port_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		public string PortName { get; set; }

		/// <summary>
		/// SetTemplateGUID and SetTypeGUID are both nullable, so either can be absent on a row.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetTemplateGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID")]
		public System.Nullable<System.Guid> SetTemplateGUID { get; set; }

		[Unique.Lib.NPoco.Column("SetTypeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
		public System.Nullable<System.Guid> SetTypeGUID { get; set; }

		/// <summary>
		/// Twenty string columns, Set_Misc_1 to Set_Misc_20, each bound to a property named without
		/// underscores, for example "Set_Misc_20" maps to SetMisc20. The same texts appear as the
		/// FdSetMisc constants in the ConfiguredSetFeatureButtons SchemaDef.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
		public string SetMisc1 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
		public string SetMisc2 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
		public string SetMisc3 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_4")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
		public string SetMisc4 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_5")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_5")]
		public string SetMisc5 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_6")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_6")]
		public string SetMisc6 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_7")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_7")]
		public string SetMisc7 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_8")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_8")]
		public string SetMisc8 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_9")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_9")]
		public string SetMisc9 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_10")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_10")]
		public string SetMisc10 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_11")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_11")]
		public string SetMisc11 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_12")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_12")]
		public string SetMisc12 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_13")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_13")]
		public string SetMisc13 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_14")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_14")]
		public string SetMisc14 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_15")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_15")]
		public string SetMisc15 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_16")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_16")]
		public string SetMisc16 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_17")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_17")]
		public string SetMisc17 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_18")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_18")]
		public string SetMisc18 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_19")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_19")]
		public string SetMisc19 { get; set; }

		[Unique.Lib.NPoco.Column("Set_Misc_20")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_20")]
		public string SetMisc20 { get; set; }

		/// <summary>
		/// Nullable like SwitchGUID, so a set with a NULL SubscriberGUID maps to null.
		/// </summary>
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public System.Nullable<System.Guid> SubscriberGUID { get; set; }

		#pragma warning disable HAA0101 // Array allocation for params parameter
		/// <summary>
		/// Shallow copy through MemberwiseClone. All properties are value types or immutable
		/// strings, so changing the copy's properties does not affect the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that fixes CommonQuery's type argument to this view's DTOBasic.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
