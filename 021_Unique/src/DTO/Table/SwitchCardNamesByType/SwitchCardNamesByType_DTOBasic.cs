using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchCardNamesByType
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("Switch Cards")]
    [TableName("Switch Cards")]
    [Unique.Lib.NPoco.PrimaryKey("Card_Name,Card_Type,Switch_Type")]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Unique GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// Switch type displayed on the front panel of the Switch itself
		/// 0 - DMS100
		/// 1 - NX24 / RIM01 / RIM06
		/// 2 - EWSD
		/// 3 - Alcatel
		/// 4 - CALTETIX
		/// 5 - Lucent
		/// 6 - Novel
		/// 7 - SX500
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
		[Unique.Lib.NPoco.Column("Switch_Type")]
		public byte SwitchType	 { get; set; }

		/// <summary>
		/// The type of card line
		/// 0 = DID, 1 = All Other, 2 = V5
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Card_Type")]
		[Unique.Lib.NPoco.Column("Card_Type")]
		public byte CardType	 { get; set; }

		/// <summary>
		/// The name of the card line
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Card_Name")]
		[Unique.Lib.NPoco.Column("Card_Name")]
		public string CardName	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Returns a shallow copy. Every property is a value type or an immutable string, so
        /// changing the copy never alters the original.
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
        /// Compares every mapped column, GUID included. Two rows with the same Card_Name, Card_Type
        /// and Switch_Type key still differ when their GUIDs differ. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.SwitchType != second.SwitchType) return false;
			if (first.CardType != second.CardType) return false;
			// Ordinal, case-sensitive string equality; null matches only null.
			if (first.CardName != second.CardName) return false;
		return true;
        }
    }
}
