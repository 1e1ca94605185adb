/*
 * Links one billing account GUID to one site GUID as a BillingAccountSiteAssoc row, keyed by a
 * GUID of its own that the constructor generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountSiteAssoc : CairsDBRecord<BillingAccountSiteAssoc>
    {
        public BillingAccountSiteAssoc()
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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// This is non-nullable, so an association left unset carries Guid.Empty here.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
