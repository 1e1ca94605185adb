/*
 * Maps rows of BillingAccountBySiteAndOrg to an object with four columns: an account GUID, an
 * account number, and an optional site GUID and organization GUID. Each setter stores its value
 * and then passes the same column name to MarkColumnModified. The class declares no primary key
 * attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountBySiteAndOrg")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountBySiteAndOrg : CairsDBRecord<BillingAccountBySiteAndOrg>
    {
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
        /// SiteGUID and OrgGUID are both nullable, so a row may carry either one, both or neither.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }
    }
}
