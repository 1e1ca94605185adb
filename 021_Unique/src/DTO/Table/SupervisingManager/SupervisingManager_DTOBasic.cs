using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SupervisingManager
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SupervisingManager")]
    [TableName("SupervisingManager")]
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
		/// No more and 50 characters to identify the Supervising Manager 
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Supervising_Manager_Name")]
		[Unique.Lib.NPoco.Column("Supervising_Manager_Name")]
		public string SupervisingManagerName	 { get; set; }

		/// <summary>
		/// Contains the GUID of the account this Suevising Manager was created under
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid SubscriberGUID	 { get; set; }

		/// <summary>
		/// Limit the Supervising Manager to only bills for the manager's Site
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Limit_By_Site")]
		[Unique.Lib.NPoco.Column("Limit_By_Site")]
		public bool LimitBySite	 { get; set; }

		/// <summary>
		/// Limit the Supervising Manager to only bills stored under organization GUIDs controlled by the Site to which the manager is assigned
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Limit_By_Organization")]
		[Unique.Lib.NPoco.Column("Limit_By_Organization")]
		public bool LimitByOrganization	 { get; set; }

		/// <summary>
		/// Limit the Supervising Manager to only bills stored under accounts which are controlled by the manager's organization
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Limit_By_Account")]
		[Unique.Lib.NPoco.Column("Limit_By_Account")]
		public bool LimitByAccount	 { get; set; }

		/// <summary>
		/// Bills only under the manager's organization, not those below it
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Limit_Billing_Detail_By_Organization")]
		[Unique.Lib.NPoco.Column("Limit_Billing_Detail_By_Organization")]
		public bool LimitBillingDetailByOrganization	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Shallow copy. The Guid, bool and immutable string properties mean edits to the copy
        /// never reach the original.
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
        /// Compares all seven mapped columns and returns false at the first difference; a null
        /// argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			// Ordinal, case-sensitive equality, so names differing only in letter case do not
			// match. Null matches only null.
			if (first.SupervisingManagerName != second.SupervisingManagerName) return false;
			if (first.SubscriberGUID != second.SubscriberGUID) return false;
			// The limit flags are non-nullable bools, so each is simply true or false, with no
			// unset state to compare.
			if (first.LimitBySite != second.LimitBySite) return false;
			if (first.LimitByOrganization != second.LimitByOrganization) return false;
			if (first.LimitByAccount != second.LimitByAccount) return false;
			if (first.LimitBillingDetailByOrganization != second.LimitBillingDetailByOrganization) return false;
		return true;
        }
    }
}
