using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchAction
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchAction")]
    [TableName("SwitchAction")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Unique GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// SwitchGUID column on the switch table
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID	 { get; set; }

		/// <summary>
		/// Local name for the action
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Action_Name")]
		[Unique.Lib.NPoco.Column("Action_Name")]
		public string ActionName	 { get; set; }

		/// <summary>
		/// Numeric equivalent of cairs action text name
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CairsAction")]
		[Unique.Lib.NPoco.Column("CairsAction")]
		public byte CairsAction	 { get; set; }

		/// <summary>
		/// the set (line, trunk, feature group) that this action is set against
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SetCategory")]
		[Unique.Lib.NPoco.Column("SetCategory")]
		public byte? SetCategory	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Shallow copy. All properties are value types, nullable bytes or immutable strings, so
        /// the copy and the original change independently.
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
        /// Compares all five mapped columns and stops at the first difference; a null argument
        /// throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			// ActionName uses ordinal, case-sensitive equality; null matches only null.
			if (first.ActionName != second.ActionName) return false;
			if (first.CairsAction != second.CairsAction) return false;
			// Checking HasValue first keeps null distinct from zero. Null against 0 fails here,
			// although GetValueOrDefault returns 0 for both.
			if (first.SetCategory.HasValue != second.SetCategory.HasValue ||
				first.SetCategory.GetValueOrDefault() != second.SetCategory.GetValueOrDefault()) return false;
		return true;
        }
    }
}
