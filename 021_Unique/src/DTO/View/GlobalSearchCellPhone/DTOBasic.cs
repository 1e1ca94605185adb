/*
 * Describes one row of the GlobalSearchCellPhone view. DTOBasic has a property for each column,
 * tied to it by Column attributes from both Unique.Utilities.DTO.Reflection and Unique.Lib.NPoco.
 * Query closes CommonQuery over DTOBasic without adding members. In this file the column names
 * appear only as attribute strings, with no constants or name methods beside them, so each string
 * must be typed exactly. Copy returns a shallow duplicate of a row that can be changed without
 * touching the original.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchCellPhone
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its own Column attribute. Each
    /// property below therefore needs the NPoco attribute, as well as the Reflection one, to be
    /// read or written through NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchCellPhone")]
    [TableName("GlobalSearchCellPhone")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes are written with full namespaces because both imported namespaces
        /// define Column. The two strings on a property must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }
        /// <summary>
        /// Property names drop the underscores of their columns, so
        /// PrimarySearchFieldTelephoneNumber maps PrimarySearchField_Telephone_Number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Telephone_Number")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Telephone_Number")]
        public string PrimarySearchFieldTelephoneNumber { get; set; }
        /// <summary>
        /// SiteGUID and CellPhoneTypeGUID are plain Guid and always hold a value. Vendor,
        /// ServiceProvider, OrganizationGUID and SubscriberGUID below are Guid? and can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("CellPhoneTypeGUID")]
        [Unique.Lib.NPoco.Column("CellPhoneTypeGUID")]
        public Guid CellPhoneTypeGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Sim_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Sim_Number")]
        public string SecondarySearchFieldSimNumber { get; set; }
        /// <summary>
        /// Vendor and Service_Provider have no SearchField prefix in the view, so their column
        /// names cannot be rebuilt from the property names; for example, ServiceProvider maps
        /// Service_Provider.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor")]
        [Unique.Lib.NPoco.Column("Vendor")]
        public Guid? Vendor { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Service_Provider")]
        [Unique.Lib.NPoco.Column("Service_Provider")]
        public Guid? ServiceProvider { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Publishing_Option")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Publishing_Option")]
        public string SecondarySearchFieldPublishingOption { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Job_Title")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchFieldJobTitle { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Order_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Order_Number")]
        public string SecondarySearchFieldOrderNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Purchase_Order_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Purchase_Order_Number")]
        public string SecondarySearchFieldPurchaseOrderNumber { get; set; }
        /// <summary>
        /// Fifteen numbered Misc text columns follow. Each maps SecondarySearchField_Cell_Misc_N to
        /// the property SecondarySearchFieldCellMiscN, for N from 1 to 15.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_1")]
        public string SecondarySearchFieldCellMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_2")]
        public string SecondarySearchFieldCellMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_3")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_3")]
        public string SecondarySearchFieldCellMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_4")]
        public string SecondarySearchFieldCellMisc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_5")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_5")]
        public string SecondarySearchFieldCellMisc5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_6")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_6")]
        public string SecondarySearchFieldCellMisc6 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_7")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_7")]
        public string SecondarySearchFieldCellMisc7 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_8")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_8")]
        public string SecondarySearchFieldCellMisc8 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_9")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_9")]
        public string SecondarySearchFieldCellMisc9 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_10")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_10")]
        public string SecondarySearchFieldCellMisc10 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_11")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_11")]
        public string SecondarySearchFieldCellMisc11 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_12")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_12")]
        public string SecondarySearchFieldCellMisc12 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_13")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_13")]
        public string SecondarySearchFieldCellMisc13 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_14")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_14")]
        public string SecondarySearchFieldCellMisc14 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Misc_15")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Misc_15")]
        public string SecondarySearchFieldCellMisc15 { get; set; }
        /// <summary>
        /// The five date columns are DateTime?, so each can be null. They follow the same numbering
        /// rule as the Misc columns, so DateSearchField_Cell_Date_1 maps to
        /// DateSearchFieldCellDate1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_Cell_Date_1")]
        [Unique.Lib.NPoco.Column("DateSearchField_Cell_Date_1")]
        public DateTime? DateSearchFieldCellDate1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_Cell_Date_2")]
        [Unique.Lib.NPoco.Column("DateSearchField_Cell_Date_2")]
        public DateTime? DateSearchFieldCellDate2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_Cell_Date_3")]
        [Unique.Lib.NPoco.Column("DateSearchField_Cell_Date_3")]
        public DateTime? DateSearchFieldCellDate3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_Cell_Date_4")]
        [Unique.Lib.NPoco.Column("DateSearchField_Cell_Date_4")]
        public DateTime? DateSearchFieldCellDate4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_Cell_Date_5")]
        [Unique.Lib.NPoco.Column("DateSearchField_Cell_Date_5")]
        public DateTime? DateSearchFieldCellDate5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
        public string SecondarySearchFieldSite { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchFieldOrganizationName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
        public string SecondarySearchFieldFirstName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchFieldLastName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Cell_Phone_Type")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Cell_Phone_Type")]
        public string SecondarySearchFieldCellPhoneType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Vendor_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Vendor_Name")]
        public string SecondarySearchFieldVendorName { get; set; }
        /// <summary>
        /// This column writes ServiceProvider with no underscore, although the Guid column above is
        /// Service_Provider, so each attribute string must be copied exactly as the view spells it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_ServiceProvider_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ServiceProvider_Name")]
        public string SecondarySearchFieldServiceProviderName { get; set; }

        /// <summary>
        /// MemberwiseClone copies every property value. All of them are strings, Guid, Guid? or
        /// DateTime?, so changing a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
		}
    }
	
    /// <summary>
    /// Adds no members. It only fixes CommonQuery's type argument to this namespace's DTOBasic, not
    /// the GlobalSearchBuilding type of the same name.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
	}
}
