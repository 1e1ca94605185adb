/*
 * Maps one row of certification authority proxy function settings for a phone. It holds a required
 * CiscoPhoneGuid; optional Guid links for the certificate operation, authentication mode, RSA key
 * size and EC key size; and free-text fields for the authentication string, key order, completion
 * time, status and note. The constructor makes a new Guid key, and each setter reports its column
 * name to MarkColumnModified. The four optional links are Guid?, so a row can leave any of them
 * null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCertificationAuthorityProxyFunctionInformationGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCertificationAuthorityProxyFunctionInformationGroup : CairsDBRecord<CiscoCertificationAuthorityProxyFunctionInformationGroup>
    {
        /// <summary>
        /// Only the key is created here; CiscoPhoneGuid and every optional link start unset.
        /// </summary>
        public CiscoCertificationAuthorityProxyFunctionInformationGroup()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, unlike the four link Guids below, so every row carries a phone reference
        /// value.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// Nullable, so a row can leave out the certificate operation link.
        /// </summary>
        private System.Guid? _CertificationOperationGuid;
        [Column("CertificationOperationGuid")]
        public System.Guid? CertificationOperationGuid
        {
            get { return _CertificationOperationGuid; }
            set { _CertificationOperationGuid = value; MarkColumnModified("CertificationOperationGuid"); }
        }

        private System.Guid? _AuthenticationModeGuid;
        [Column("AuthenticationModeGuid")]
        public System.Guid? AuthenticationModeGuid
        {
            get { return _AuthenticationModeGuid; }
            set { _AuthenticationModeGuid = value; MarkColumnModified("AuthenticationModeGuid"); }
        }

        private string _Authentication_String;
        [Column("Authentication_String")]
        public string Authentication_String
        {
            get { return _Authentication_String; }
            set { _Authentication_String = value; MarkColumnModified("Authentication_String"); }
        }

        /// <summary>
        /// Held as a string rather than a number or enum; the setter accepts any text.
        /// </summary>
        private string _Key_Order;
        [Column("Key_Order")]
        public string Key_Order
        {
            get { return _Key_Order; }
            set { _Key_Order = value; MarkColumnModified("Key_Order"); }
        }

        /// <summary>
        /// RSAKeySizeGuid and ECKeySizeGuid are separate nullable columns; nothing here requires
        /// one of them to be set or stops both from being set.
        /// </summary>
        private System.Guid? _RSAKeySizeGuid;
        [Column("RSAKeySizeGuid")]
        public System.Guid? RSAKeySizeGuid
        {
            get { return _RSAKeySizeGuid; }
            set { _RSAKeySizeGuid = value; MarkColumnModified("RSAKeySizeGuid"); }
        }

        private System.Guid? _ECKeySizeGuid;
        [Column("ECKeySizeGuid")]
        public System.Guid? ECKeySizeGuid
        {
            get { return _ECKeySizeGuid; }
            set { _ECKeySizeGuid = value; MarkColumnModified("ECKeySizeGuid"); }
        }

        /// <summary>
        /// A string rather than a DateTime, so no date parsing or range check happens on
        /// assignment.
        /// </summary>
        private string _Operation_Completes_By;
        [Column("Operation_Completes_By")]
        public string Operation_Completes_By
        {
            get { return _Operation_Completes_By; }
            set { _Operation_Completes_By = value; MarkColumnModified("Operation_Completes_By"); }
        }

        /// <summary>
        /// Free text; this class enforces no set of allowed status values.
        /// </summary>
        private string _Certificate_Operation_Status;
        [Column("Certificate_Operation_Status")]
        public string Certificate_Operation_Status
        {
            get { return _Certificate_Operation_Status; }
            set { _Certificate_Operation_Status = value; MarkColumnModified("Certificate_Operation_Status"); }
        }

        private string _Note;
        [Column("Note")]
        public string Note
        {
            get { return _Note; }
            set { _Note = value; MarkColumnModified("Note"); }
        }
    }
}
