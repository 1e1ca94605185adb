/*
 * Holds rows of BillingAccountByAuthCode, pairing a billing account's GUID and Account_Number with
 * an optional AuthCodeGUID and its Authorization_Code text. No PrimaryKey or constructor is
 * declared, so GUID gets a value only when something assigns it through the setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountByAuthCode")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountByAuthCode : CairsDBRecord<BillingAccountByAuthCode>
    {
        /// <summary>
        /// GUID is non-nullable, but because there is no constructor it is never filled with a
        /// fresh value here.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// AuthCodeGUID is nullable, so a row may carry an account with no authorization code.
        /// Authorization_Code is a string and can be null as well, and nothing here keeps the two
        /// consistent.
        /// </summary>
        private System.Guid? _AuthCodeGUID;
        [Column("AuthCodeGUID")]
        public System.Guid? AuthCodeGUID
        {
            get { return _AuthCodeGUID; }
            set { _AuthCodeGUID = value; MarkColumnModified("AuthCodeGUID"); }
        }

        private string _Authorization_Code;
        [Column("Authorization_Code")]
        public string Authorization_Code
        {
            get { return _Authorization_Code; }
            set { _Authorization_Code = value; MarkColumnModified("Authorization_Code"); }
        }
    }
}
