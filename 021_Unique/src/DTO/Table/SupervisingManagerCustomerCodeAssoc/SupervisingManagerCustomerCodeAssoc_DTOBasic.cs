using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SupervisingManagerCustomerCodeAssoc
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SupervisingManagerCustomerCodeAssoc")]
    [TableName("SupervisingManagerCustomerCodeAssoc")]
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
		/// Contains the GUID pointing to the supervising manager account creating this association
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SupervisingManagerGUID")]
		[Unique.Lib.NPoco.Column("SupervisingManagerGUID")]
		public System.Guid SupervisingManagerGUID	 { get; set; }

		/// <summary>
		/// The associated customer code which will be included with the Supervising Manager assigned
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public System.Guid CustomerCodeGUID	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Shallow copy. With only Guid properties, the copy shares no mutable state with the
        /// original.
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
        /// Compares all three columns, GUID included, so two associations linking the same manager
        /// to the same customer code still differ if their GUIDs differ. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.SupervisingManagerGUID != second.SupervisingManagerGUID) return false;
			if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
		return true;
        }
    }
}
