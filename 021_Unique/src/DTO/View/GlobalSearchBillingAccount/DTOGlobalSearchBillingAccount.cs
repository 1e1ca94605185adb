/*
 * Maps one row of the GlobalSearchBillingAccount view to DTOBasic and declares Query as a
 * CommonQuery over that row type. Every property carries two column attributes naming the same
 * column, and the class attributes name the view twice. A renamed column or view therefore has to
 * be changed in every attribute that repeats it. DTOBasic holds no logic beyond Copy.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchBillingAccount
{
    /// <summary>
    /// TableOrView and TableNameAttribute come from different namespaces but both name
    /// GlobalSearchBillingAccount, so keep them equal. ExplicitColumns means only the attributed
    /// properties below take part in the mapping.
    /// </summary>
    [Serializable()]
    [TableOrView("GlobalSearchBillingAccount")]
	[Unique.Lib.NPoco.TableNameAttribute("GlobalSearchBillingAccount")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }
        /// <summary>
        /// BillingAddressGUID and CategoryGUID are nullable, so a row may lack an address or
        /// category link. GUID, a plain Guid, always holds a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAddressGUID")]
        [Unique.Lib.NPoco.Column("BillingAddressGUID")]
        public Nullable<System.Guid> BillingAddressGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CategoryGUID")]
        [Unique.Lib.NPoco.Column("CategoryGUID")]
        public Nullable<System.Guid> CategoryGUID { get; set; }
        /// <summary>
        /// The account number is the primary search field and is held as a string, not a number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimarySearchField_Account_Number")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Account_Number")]
        public string PrimarySearchFieldAccountNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Mail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Mail_Delivery_Preference")]
        public string SecondarySearchFieldMailDeliveryPreference { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_EMail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_EMail_Delivery_Preference")]
        public string SecondarySearchFieldEMailDeliveryPreference { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_User_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_User_Miscellaneous_1")]
        public string SecondarySearchFieldUserMiscellaneous1 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_User_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_User_Miscellaneous_2")]
        public string SecondarySearchFieldUserMiscellaneous2 { get; set; }
        /// <summary>
        /// The only date field here is Nullable&lt;DateTime&gt;, so it can hold null when a row has
        /// no created date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_Created_Date")]
        [Unique.Lib.NPoco.Column("DateSearchField_Created_Date")]
        public Nullable<System.DateTime> DateSearchFieldCreatedDate { get; set; }
        /// <summary>
        /// The address columns through Country_Region are all plain strings and any of them may be
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Address_Label")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Address_Label")]
        public string SecondarySearchFieldAddressLabel { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Street")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Street")]
        public string SecondarySearchFieldStreet { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_City")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_City")]
        public string SecondarySearchFieldCity { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_State_Province")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_State_Province")]
        public string SecondarySearchFieldStateProvince { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Zip_Postal")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Zip_Postal")]
        public string SecondarySearchFieldZipPostal { get; set; }
        /// <summary>
        /// The column is SecondarySearchField_ZipPlus4, with no underscore before Plus4, so
        /// property names cannot be turned into column names mechanically.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ZipPlus4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ZipPlus4")]
        public string SecondarySearchFieldZipPlus4 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Country_Region")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Country_Region")]
        public string SecondarySearchFieldCountryRegion { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Category")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Category")]
        public string SecondarySearchFieldCategory { get; set; }
        
		/// <summary>
		/// A shallow MemberwiseClone. All members are strings or nullable value types, so edits to
		/// the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
	}
}

namespace Unique.DTO.View.GlobalSearchBillingAccount
{
	/// <summary>
	/// Adds nothing to CommonQuery; it only fixes the row type to this view's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
