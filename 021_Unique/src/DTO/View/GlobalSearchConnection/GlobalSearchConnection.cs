/*
 * Defines the row type for the GlobalSearchConnection view and a query type bound to it. DTOBasic
 * maps each column through a pair of Column attributes, one from Unique.Utilities.DTO.Reflection
 * and one from Unique.Lib.NPoco, with ExplicitColumns on the class. The column names are written
 * inline as string literals rather than taken from a constants class, so each name appears twice
 * per property. Query adds nothing to CommonQuery<DTOBasic> and only fixes its type argument. Copy
 * gives a shallow duplicate of a row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.GlobalSearchConnection
{
	/// <summary>
	/// The TableOrView and TableName attributes each carry the literal view name, and nothing keeps
	/// the two equal except editing them together.
	/// </summary>
	[Serializable]
	[TableOrView("GlobalSearchConnection")]
	[TableName("GlobalSearchConnection")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        // Keys
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        // Non-Keys
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
		public String SolrCategory { get; set; }

        /// <summary>
        /// Nothing links the two literals in a pair, so renaming a column means changing both
        /// strings, along with any other code that spells the column out.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }

        /// <summary>
        /// Only GUID, SiteGUID and ConnectionTypeGUID are typed as Guid; every other mapped column
        /// here is a string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ConnectionTypeGUID")]
        [Unique.Lib.NPoco.Column("ConnectionTypeGUID")]
		public Guid ConnectionTypeGUID { get; set; }

        /// <summary>
        /// The property name removes the underscores of PrimarySearchField_Connection_Name; the
        /// attribute text, not the property name, carries the exact column spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Connection_Name")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Connection_Name")]
		public String PrimarySearchFieldConnectionName { get; set; }

        /// <summary>
        /// The Connection_Definition, Path_Definition and Bandwidth columns keep the same
        /// underscore-to-property naming as the primary field above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Definition")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Definition")]
		public String SecondarySearchFieldConnectionDefinition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Path_Definition")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Path_Definition")]
		public String SecondarySearchFieldPathDefinition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Bandwidth")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Bandwidth")]
		public String SecondarySearchFieldBandwidth { get; set; }

        /// <summary>
        /// Misc_1 through Misc_20 follow one pattern: property SecondarySearchFieldConnectionMiscN
        /// maps to column SecondarySearchField_Connection_Misc_N, e.g.
        /// SecondarySearchFieldConnectionMisc12 maps to "SecondarySearchField_Connection_Misc_12".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_1")]
		public String SecondarySearchFieldConnectionMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_2")]
		public String SecondarySearchFieldConnectionMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_3")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_3")]
		public String SecondarySearchFieldConnectionMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_4")]
		public String SecondarySearchFieldConnectionMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_5")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_5")]
		public String SecondarySearchFieldConnectionMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_6")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_6")]
		public String SecondarySearchFieldConnectionMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_7")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_7")]
		public String SecondarySearchFieldConnectionMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_8")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_8")]
		public String SecondarySearchFieldConnectionMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_9")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_9")]
		public String SecondarySearchFieldConnectionMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_10")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_10")]
		public String SecondarySearchFieldConnectionMisc10 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_11")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_11")]
		public String SecondarySearchFieldConnectionMisc11 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_12")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_12")]
		public String SecondarySearchFieldConnectionMisc12 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_13")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_13")]
		public String SecondarySearchFieldConnectionMisc13 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_14")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_14")]
		public String SecondarySearchFieldConnectionMisc14 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_15")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_15")]
		public String SecondarySearchFieldConnectionMisc15 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_16")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_16")]
		public String SecondarySearchFieldConnectionMisc16 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_17")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_17")]
		public String SecondarySearchFieldConnectionMisc17 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_18")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_18")]
		public String SecondarySearchFieldConnectionMisc18 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_19")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_19")]
		public String SecondarySearchFieldConnectionMisc19 { get; set; }

        /// <summary>
        /// Misc_20 is the highest numbered Misc column mapped.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Misc_20")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Misc_20")]
		public String SecondarySearchFieldConnectionMisc20 { get; set; }

        /// <summary>
        /// Site and Connection_Type are text columns held in properties separate from the
        /// Guid-typed SiteGUID and ConnectionTypeGUID; setting one property does not update the
        /// other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
		public String SecondarySearchFieldSite { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Connection_Type")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Connection_Type")]
		public String SecondarySearchFieldConnectionType { get; set; }


		/// <summary>
		/// Shallow copy via MemberwiseClone; because every property is a Guid or a string, nothing
		/// mutable is shared, and setting a property on the copy later leaves the original
		/// unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

    /// <summary>
    /// Empty subclass whose only effect is to bind CommonQuery to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
	{
	}
}
