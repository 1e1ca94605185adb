/*
 * Maps one row of the SubscriberMain table onto a serializable object. Each property names its
 * column twice: once in the project's own Column attribute and once in the NPoco attribute.
 * Because the class carries NPoco's ExplicitColumns, only properties marked with an NPoco Column
 * attribute are mapped, so a new property needs that attribute to reach the database. Nullable
 * property types can represent NULL, while the others fall back to their C# defaults on a new
 * instance. Copy returns a shallow duplicate for callers that change a record without touching the
 * one they loaded.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SubscriberMain
{
    /// <summary>
    /// Both attribute sets name the same table. The class-level NPoco PrimaryKey names GUID,
    /// matching the PrimaryKey attribute on the GUID property below, so renaming the key means
    /// changing both places.
    /// </summary>
    [Serializable]
    [TableOrView("SubscriberMain")]
        [Unique.Lib.NPoco.TableName("SubscriberMain")]
        [Unique.Lib.NPoco.PrimaryKey("GUID")]
        [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTODeleteDTO, IDTOBase, GUIDField
    {
        
        #region Fields
        /// <summary>
        /// Nothing in this class assigns the key, so a new instance holds the Guid default until a
        /// caller sets one.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]        
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        /// <summary>
        /// SiteGUID is a plain Guid, while OrganizationGUID below is nullable; only the latter can
        /// stand for a missing value.
        /// </summary>
        [Column("SiteGUID")]        
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
        
        [Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        
        /// <summary>
        /// Authorized and Disabled are bool?, so each has three states (true, false, null); a test
        /// such as Authorized == true treats null the same as false.
        /// </summary>
        [Column("Authorized")]
        [Unique.Lib.NPoco.Column("Authorized")]
        public bool? Authorized { get; set; }
        
        [Column("Disabled")]
        [Unique.Lib.NPoco.Column("Disabled")]
        public bool? Disabled { get; set; }
        
        /// <summary>
        /// Property names drop the underscores of their columns, so LastName maps to Last_Name; the
        /// Column attributes, not the property names, decide which column is read or written.
        /// </summary>
        [Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName { get; set; }
        
        [Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName { get; set; }
        
        [Column("Middle_Name")]
        [Unique.Lib.NPoco.Column("Middle_Name")]
        public string MiddleName { get; set; }
        
        [Column("Job_Description")]
        [Unique.Lib.NPoco.Column("Job_Description")]
        public string JobDescription { get; set; }
        
        [Column("Alt_Sub_Number")]
        [Unique.Lib.NPoco.Column("Alt_Sub_Number")]
        public string AltSubNumber { get; set; }
        
        [Column("Rank")]
        [Unique.Lib.NPoco.Column("Rank")]
        public string Rank { get; set; }
        
        [Column("Branch")]
        [Unique.Lib.NPoco.Column("Branch")]
        public string Branch { get; set; }
        
        [Column("Grade")]
        [Unique.Lib.NPoco.Column("Grade")]
        public string Grade { get; set; }
        
        [Column("Rate")]
        [Unique.Lib.NPoco.Column("Rate")]
        public string Rate { get; set; }
        
        [Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
        public string EmailAddress { get; set; }
        
        [Column("Subscriber_Id")]
        [Unique.Lib.NPoco.Column("Subscriber_Id")]
        public string SubscriberId { get; set; }
        
        [Column("Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }
        
        [Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public System.Guid? ProfileGUID { get; set; }
        
        [Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }
        
        /// <summary>
        /// A non-nullable byte, so it holds 0 to 255 and reads 0 when never set; AccountType below
        /// works the same way, unlike the nullable AddedFrom.
        /// </summary>
        [Column("Publishing_Option")]        
        [Unique.Lib.NPoco.Column("Publishing_Option")]
        public byte PublishingOption { get; set; }
        
        [Column("Key_Word")]
        [Unique.Lib.NPoco.Column("Key_Word")]
        public string KeyWord { get; set; }
        
        /// <summary>
        /// DateAdded is not nullable, so an unset value is DateTime.MinValue rather than null.
        /// </summary>
        [Column("DateAdded")]        
        [Unique.Lib.NPoco.Column("DateAdded")]
        public System.DateTime DateAdded { get; set; }
        
        [Column("AddedFrom")]
        [Unique.Lib.NPoco.Column("AddedFrom")]
        public byte? AddedFrom { get; set; }
        
        [Column("ActiveDirEntry")]
        [Unique.Lib.NPoco.Column("ActiveDirEntry")]
        public bool? ActiveDirEntry { get; set; }
        
        [Column("CommandingOfficerGUID")]
        [Unique.Lib.NPoco.Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID { get; set; }
        
        [Column("Account_Type")]        
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }
        
        [Column("Password")]
        [Unique.Lib.NPoco.Column("Password")]
        public string Password { get; set; }
        
        [Column("Password_Reset")]
        [Unique.Lib.NPoco.Column("Password_Reset")]
        public bool? PasswordReset { get; set; }
        
        [Column("Comments")]
        [Unique.Lib.NPoco.Column("Comments")]
        public string Comments { get; set; }
        
        [Column("Subscriber_Misc_1")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_1")]
        public string SubscriberMisc1 { get; set; }
        
        [Column("Subscriber_Misc_2")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_2")]
        public string SubscriberMisc2 { get; set; }
        
        [Column("Subscriber_Misc_3")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_3")]
        public string SubscriberMisc3 { get; set; }
        
        [Column("Subscriber_Misc_4")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_4")]
        public string SubscriberMisc4 { get; set; }
        
        [Column("Subscriber_Misc_5")]
        [Unique.Lib.NPoco.Column("Subscriber_Misc_5")]
        public string SubscriberMisc5 { get; set; }
        
        /// <summary>
        /// IsPortalAdministrator and PortalRequest are plain bool, so a new instance starts with
        /// both false.
        /// </summary>
        [Column("Is_Portal_Administrator")]        
        [Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
        public bool IsPortalAdministrator { get; set; }
        
        [Column("Portal_Request")]        
        [Unique.Lib.NPoco.Column("Portal_Request")]
        public bool PortalRequest { get; set; }
        
        [Column("Certificate_User_Name")]
        [Unique.Lib.NPoco.Column("Certificate_User_Name")]
        public string CertificateUserName { get; set; }
        
        [Column("Certificate_Serial_Number")]
        [Unique.Lib.NPoco.Column("Certificate_Serial_Number")]
        public string CertificateSerialNumber { get; set; }
        
        [Column("Certificate_EDIPI")]
        [Unique.Lib.NPoco.Column("Certificate_EDIPI")]
        public string CertificateEDIPI { get; set; }
        
        /// <summary>
        /// The only array property; Copy shares this array with its clone instead of duplicating
        /// it.
        /// </summary>
        [Column("CertificateBytes")]
        [Unique.Lib.NPoco.Column("CertificateBytes")]
        public byte[] CertificateBytes { get; set; }
        
        /// <summary>
        /// Nullable, so null means no value is stored in Last_Login_Date.
        /// </summary>
        [Column("Last_Login_Date")]
        [Unique.Lib.NPoco.Column("Last_Login_Date")]
        public System.DateTime? LastLoginDate { get; set; }
        
        [Column("Last_Login_Location")]
        [Unique.Lib.NPoco.Column("Last_Login_Location")]
        public string LastLoginLocation { get; set; }
        
        /// <summary>
        /// The five numbered date columns map one-to-one by suffix, Subscriber_Date_1 to
        /// SubscriberDate1, as the Subscriber_Misc columns above do.
        /// </summary>
        [Column("Subscriber_Date_1")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_1")]
        public System.DateTime? SubscriberDate1 { get; set; }
        
        [Column("Subscriber_Date_2")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_2")]
        public System.DateTime? SubscriberDate2 { get; set; }
        
        [Column("Subscriber_Date_3")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_3")]
        public System.DateTime? SubscriberDate3 { get; set; }
        
        [Column("Subscriber_Date_4")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_4")]
        public System.DateTime? SubscriberDate4 { get; set; }
        
        [Column("Subscriber_Date_5")]
        [Unique.Lib.NPoco.Column("Subscriber_Date_5")]
        public System.DateTime? SubscriberDate5 { get; set; }
        #endregion Fields
        #region Custom Methods
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Value properties and strings (which are immutable)
        /// behave independently, but CertificateBytes points to the same array. Writing
        /// copy.CertificateBytes[0] therefore changes the original's bytes, while assigning a new
        /// array to the copy does not.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Custom Methods

    }
}
