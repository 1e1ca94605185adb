using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchCard
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchCard")]
    [TableName("SwitchCard")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Unique identifying ID for every record created.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// Each switch card must have a unique GUID and must correspond to the GUID of a particular switch entry
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID	 { get; set; }

		/// <summary>
		/// Names for switch cards created by customers and which need to be mapped to cair types
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Name")]
		[Unique.Lib.NPoco.Column("Name")]
		public string Name	 { get; set; }

		/// <summary>
		/// Descriptions of the types of switch cards
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Shallow copy. The Guid values and immutable strings mean the copy shares nothing that
        /// can be changed through the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return MemberwiseClone() as DTOBasic;  
        }

        #endregion
    }
    public partial class Compare
    {
        /// <summary>
        /// Field-by-field comparison of all four mapped columns; a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			// Comparison stops at the first differing column, and GUID, the primary key, is
			// checked first.
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			// Name and Description use ordinal, case-sensitive equality, and null matches only
			// null.
			if (first.Name != second.Name) return false;
			if (first.Description != second.Description) return false;
		return true;
        }
    }
}
