/*
 * Maps one row of the GlobalSearchSubscriber view onto a serializable object. The row has three
 * kinds of keys: a non-nullable SiteGUID and TCOGuid, and nullable organization and commanding
 * officer keys. After them come one primary search string, a block of secondary search columns,
 * one date column and one byte column. Two parallel sets of Column attributes name each column,
 * one for the reflection utilities and one for the NPoco layer. Copy gives a shallow duplicate
 * that callers can change without touching the original.
 */
using Unique.CoreBase.DTO;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchSubscriber
{
    /// <summary>
    /// Every property below carries both Column attributes with the same string, and each string
    /// matches a constant in SchemaDef and a method in SchemaName; renaming a column means changing
    /// all four places.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchSubscriber")]
    [TableName("GlobalSearchSubscriber")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }

        /// <summary>
        /// Non-nullable Guid: a DTO built in code without setting it holds Guid.Empty rather than
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// Nullable, unlike SiteGUID, so a row can have no organization; check HasValue before
        /// reading Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Nullable like OrganizationGUID; reading Value when it is null throws
        /// InvalidOperationException.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CommandingOfficerGUID")]
        [Unique.Lib.NPoco.Column("CommandingOfficerGUID")]
        public Guid? CommandingOfficerGUID { get; set; }

        /// <summary>
        /// The column is spelled "TCOGuid" with mixed case, not "TCOGUID", and the attributes must
        /// keep that exact spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid TCOGuid { get; set; }

        /// <summary>
        /// The single primary search field of this view; the other text fields all use the
        /// SecondarySearchField prefix in their column names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Subscriber_Name")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Subscriber_Name")]
        public string PrimarySearchFieldSubscriberName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Publishing_Option")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Publishing_Option")]
        public string SecondarySearchFieldPublishingOption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchFieldLastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
        public string SecondarySearchFieldFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Middle_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Middle_Name")]
        public string SecondarySearchFieldMiddleName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Job_Description")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Job_Description")]
        public string SecondarySearchFieldJobDescription { get; set; }

        /// <summary>
        /// Held as a string, so any leading zeros or other characters are kept as they arrive.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Alt_Sub_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Alt_Sub_Number")]
        public string SecondarySearchFieldAltSubNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Rank")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Rank")]
        public string SecondarySearchFieldRank { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Branch")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Branch")]
        public string SecondarySearchFieldBranch { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Grade")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Grade")]
        public string SecondarySearchFieldGrade { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Rate")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Rate")]
        public string SecondarySearchFieldRate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Email_Address")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Email_Address")]
        public string SecondarySearchFieldEmailAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_User_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_User_Name")]
        public string SecondarySearchFieldUserName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchFieldContactPhoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Key_Word")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Key_Word")]
        public string SecondarySearchFieldKeyWord { get; set; }

        /// <summary>
        /// Non-nullable DateTime, so an unset DTO holds DateTime.MinValue; it is also the only
        /// property whose column uses the DateSearchField prefix.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DateSearchField_DateAdded")]
        [Unique.Lib.NPoco.Column("DateSearchField_DateAdded")]
        public DateTime DateSearchFieldDateAdded { get; set; }

        /// <summary>
        /// Stored as a byte, so it holds only 0 to 255, unlike the string type of every other
        /// SecondarySearchField property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Account_Type")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Account_Type")]
        public byte SecondarySearchFieldAccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Comments")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Comments")]
        public string SecondarySearchFieldComments { get; set; }

        /// <summary>
        /// The five Misc properties run from 1 to 5; each pairs with a column that ends in the same
        /// digit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Subscriber_Misc_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Subscriber_Misc_1")]
        public string SecondarySearchFieldSubscriberMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Subscriber_Misc_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Subscriber_Misc_2")]
        public string SecondarySearchFieldSubscriberMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Subscriber_Misc_3")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Subscriber_Misc_3")]
        public string SecondarySearchFieldSubscriberMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Subscriber_Misc_4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Subscriber_Misc_4")]
        public string SecondarySearchFieldSubscriberMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Subscriber_Misc_5")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Subscriber_Misc_5")]
        public string SecondarySearchFieldSubscriberMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
        public string SecondarySearchFieldSite { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchFieldOrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Profile_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Profile_Name")]
        public string SecondarySearchFieldProfileName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Commanding_Officer")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Commanding_Officer")]
        public string SecondarySearchFieldCommandingOfficer { get; set; }

        /// <summary>
        /// The column name joins SubscriberNotes without the underscore that the other multi-word
        /// columns use, and the attribute strings must match it exactly.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_SubscriberNotes")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_SubscriberNotes")]
        public string SecondarySearchFieldSubscriberNotes { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Certificate_User_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Certificate_User_Name")]
        public string SecondarySearchFieldCertificateUserName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Certificate_Serial_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Certificate_Serial_Number")]
        public string SecondarySearchFieldCertificateSerialNumber { get; set; }

        /// <summary>
        /// Like the other certificate fields it is held as a string, with no numeric parsing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Certificate_EDIPI")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Certificate_EDIPI")]
        public string SecondarySearchFieldCertificateEDIPI { get; set; }


		/// <summary>
		/// MemberwiseClone copies field by field. All members are value types, nullable value types
		/// or immutable strings, so no later change to the copy reaches the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}

    }
}
