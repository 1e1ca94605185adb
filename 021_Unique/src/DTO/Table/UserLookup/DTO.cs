/*
 * Describes one UserLookup row. DTOBasic carries the row, with two Column attributes per property
 * naming the same column, and also implements IDTOUserReference. SchemaDef lists the table and
 * column names as constants, which must spell each column exactly as the attributes do.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.UserLookup
{
    #region DTO
    // *********************************************************************
    //  UserLookup Table DTO
    //  UserLookup
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***

    [Serializable]
    [TableOrView("UserLookup")]
    [Unique.Lib.NPoco.TableName("UserLookup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOUserReference, Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region Basic
        /// <summary>
        /// GUID is the key in both key markers: this PrimaryKey and the class-level
        /// PrimaryKey("GUID").
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// UserType and LoginType are non-nullable bytes. A new object holds 0 in each until set,
        /// and a null from the column cannot be held.
        /// </summary>
        [Column("User_Type")]
        [Unique.Lib.NPoco.Column("User_Type")]
        public byte UserType { get; set; }
        [Column("Login_Type")]
        [Unique.Lib.NPoco.Column("Login_Type")]
        public byte LoginType { get; set; }
        [Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }
        [Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName { get; set; }
        [Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName { get; set; }
        [Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
        public string EmailAddress { get; set; }
        [Column("Phone_Number")]
        [Unique.Lib.NPoco.Column("Phone_Number")]
        public string PhoneNumber { get; set; }
        [Column("Alt_Phone_Number")]
        [Unique.Lib.NPoco.Column("Alt_Phone_Number")]
        public string AltPhoneNumber { get; set; }
        [Column("Fax_Phone_Number")]
        [Unique.Lib.NPoco.Column("Fax_Phone_Number")]
        public string FaxPhoneNumber { get; set; }
        [Column("Operator_Number")]
        [Unique.Lib.NPoco.Column("Operator_Number")]
        public string OperatorNumber { get; set; }
        [Column("User_Job_Title")]
        [Unique.Lib.NPoco.Column("User_Job_Title")]
        public string UserJobTitle { get; set; }
        [Column("Certificate_Serial_Number")]
        [Unique.Lib.NPoco.Column("Certificate_Serial_Number")]
        public string CertificateSerialNumber { get; set; }
        [Column("Certificate_EDIPI")]
        [Unique.Lib.NPoco.Column("Certificate_EDIPI")]
        public string CertificateEDIPI { get; set; }
        /// <summary>
        /// The only reference-type property besides the strings. The array is held as is, not
        /// copied, when assigned.
        /// </summary>
        [Column("CertificateBytes")]
        [Unique.Lib.NPoco.Column("CertificateBytes")]
        public byte[] CertificateBytes { get; set; }

        #endregion

        #region Helper Methods

        /// <summary>
        /// MemberwiseClone is shallow. The copy shares the CertificateBytes array with the
        /// original, so changing a byte through one shows in the other, while the strings and bytes
        /// are independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

    #endregion
    #region Schema Definition
    // *********************************************************************
    //  Table Field Names in Class
    //  UserLookup
    // *********************************************************************
    public class SchemaDef
    {
        #region Field Names
        /// <summary>
        /// Constants are compiled into every caller, so changing one needs a rebuild of each
        /// assembly that reads it. Each value must equal the matching Column attribute on DTOBasic,
        /// for example FdUserName and User_Name.
        /// </summary>
        public const string TableOrViewName = "UserLookup";
        public const string FdGUID = "GUID";
        public const string FdUserType = "User_Type";
        public const string FdLoginType = "Login_Type";
        public const string FdUserName = "User_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdEmailAddress = "Email_Address";
        public const string FdPhoneNumber = "Phone_Number";
        public const string FdAltPhoneNumber = "Alt_Phone_Number";
        public const string FdFaxPhoneNumber = "Fax_Phone_Number";
        public const string FdOperatorNumber = "Operator_Number";
        public const string FdUserJobTitle = "User_Job_Title";
        public const string FdCertificateSerialNumber = "Certificate_Serial_Number";
        public const string FdCertificateEDIPI = "Certificate_EDIPI";
        public const string FdCertificateBytes = "CertificateBytes";
        #endregion
    }
    #endregion
}
