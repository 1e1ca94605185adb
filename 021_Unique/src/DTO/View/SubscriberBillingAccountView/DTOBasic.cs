/*
 * Holds one row of SubscriberBillingAccountView for reading through the data layer, with one
 * property per column. Each property carries two Column attributes with the same name, one for the
 * project's reflection helpers and one for the NPoco mapper. The class-level TableOrView and
 * TableName attributes name the view for each of these in turn. ExplicitColumns limits NPoco's
 * mapping to properties that carry its Column attribute. Copy returns a field-by-field duplicate
 * that can be edited without touching the source instance.
 */
using System;


using Unique.CoreBase.DTO;


using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SubscriberBillingAccountView
{
    /// <summary>
    /// Basic DTO for SubscriberBillingAccountView
    /// </summary>
    [Serializable]
    [TableOrView("SubscriberBillingAccountView")]
    [TableName("SubscriberBillingAccountView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Row key read from the GUID column; it is a non-nullable Guid, so a fresh instance holds
        /// Guid.Empty until a value is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public String Site { get; set; }

        /// <summary>
        /// SiteGUID is a plain Guid while OrganizationGUID below is Guid?, so on this type only the
        /// organization link can be left without a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization")]
        [Unique.Lib.NPoco.Column("Organization")]
        public String Organization { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public String OrganizationPath { get; set; }

        /// <summary>
        /// Authorized and Disabled are Boolean?, so each has three states (true, false and no
        /// value), and code reading them must handle null rather than treat it as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Authorized")]
        [Unique.Lib.NPoco.Column("Authorized")]
        public Boolean? Authorized { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Disabled")]
        [Unique.Lib.NPoco.Column("Disabled")]
        public Boolean? Disabled { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public String LastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public String FirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
        [Unique.Lib.NPoco.Column("Middle_Name")]
        public String MiddleName { get; set; }

        /// <summary>
        /// Both attribute names must match each other and the view column; renaming only one makes
        /// the two mappings point at different columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public String UserName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Alt_Sub_Number")]
        [Unique.Lib.NPoco.Column("Alt_Sub_Number")]
        public String AltSubNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rank")]
        [Unique.Lib.NPoco.Column("Rank")]
        public String Rank { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Branch")]
        [Unique.Lib.NPoco.Column("Branch")]
        public String Branch { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Grade")]
        [Unique.Lib.NPoco.Column("Grade")]
        public String Grade { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate")]
        [Unique.Lib.NPoco.Column("Rate")]
        public String Rate { get; set; }

        /// <summary>
        /// CommandingOfficerGUID and ProfileGUID are Guid?, so either link may be absent on an
        /// instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CommandingOfficerGUID")]
        [Unique.Lib.NPoco.Column("CommandingOfficerGUID")]
        public Guid? CommandingOfficerGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public Guid? ProfileGUID { get; set; }

        /// <summary>
        /// PublishingOption is a Byte, holding 0 to 255; the meaning of each value is set outside
        /// this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Publishing_Option")]
        [Unique.Lib.NPoco.Column("Publishing_Option")]
        public Byte PublishingOption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        [Unique.Lib.NPoco.Column("Job_Description")]
        public String JobDescription { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
        public String EmailAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public String ContactPhoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Key_Word")]
        [Unique.Lib.NPoco.Column("Key_Word")]
        public String KeyWord { get; set; }

        /// <summary>
        /// BillingAccountGUID is Guid?, so a subscriber row with no billing account can be held
        /// with null here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }

        /// <summary>
        /// AddedFrom is Byte? while AccountType below is a plain Byte, so only AddedFrom can carry
        /// no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AddedFrom")]
        [Unique.Lib.NPoco.Column("AddedFrom")]
        public Byte? AddedFrom { get; set; }

        /// <summary>
        /// DateAdded is a non-nullable DateTime, so a new instance holds DateTime.MinValue until it
        /// is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DateAdded")]
        [Unique.Lib.NPoco.Column("DateAdded")]
        public DateTime DateAdded { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Password")]
        [Unique.Lib.NPoco.Column("Password")]
        public String Password { get; set; }

        /// <summary>
        /// PasswordReset is Boolean?, so like Authorized it may be true, false or unset.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Password_Reset")]
        [Unique.Lib.NPoco.Column("Password_Reset")]
        public Boolean? PasswordReset { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public Byte AccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Comments")]
        [Unique.Lib.NPoco.Column("Comments")]
        public String Comments { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_1")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_1")]
        public String SubscriberMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_2")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_2")]
        public String SubscriberMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_3")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_3")]
        public String SubscriberMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_4")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_4")]
        public String SubscriberMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_5")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_5")]
        public String SubscriberMisc5 { get; set; }

        /// <summary>
        /// IsPortalAdministrator is a plain Boolean, so a new instance starts as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Portal_Administrator")]
        [Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
        public Boolean IsPortalAdministrator { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Certificate_User_Name")]
        [Unique.Lib.NPoco.Column("Certificate_User_Name")]
        public String CertificateUserName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Certificate_Serial_Number")]
        [Unique.Lib.NPoco.Column("Certificate_Serial_Number")]
        public String CertificateSerialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Certificate_EDIPI")]
        [Unique.Lib.NPoco.Column("Certificate_EDIPI")]
        public String CertificateEDIPI { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
        public String CustomerCode { get; set; }

        /// <summary>
        /// The five numbered date slots are each DateTime?, so each can independently hold no date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Date_1")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_1")]
        public DateTime? SubscriberDate1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Date_2")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_2")]
        public DateTime? SubscriberDate2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Date_3")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_3")]
        public DateTime? SubscriberDate3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Date_4")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_4")]
        public DateTime? SubscriberDate4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Date_5")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_5")]
        public DateTime? SubscriberDate5 { get; set; }

        /// <summary>
        /// Copy all fields of a DTOBasic to another
        /// </summary>
        /// <returns>a copy of DTOBasic</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy, but every property here is a value type, a
            // nullable value type or an immutable string, so changing the copy's properties never
            // alters the original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
