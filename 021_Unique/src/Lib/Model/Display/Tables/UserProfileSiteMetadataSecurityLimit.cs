/*
 * Maps UserProfileSiteMetadataSecurityLimit rows of two columns, ProfileGUID and SiteGUID, whose
 * setters report each column to MarkColumnModified. No PrimaryKey attribute or constructor is
 * declared, so both values start as Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserProfileSiteMetadataSecurityLimit")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserProfileSiteMetadataSecurityLimit : CairsDBRecord<UserProfileSiteMetadataSecurityLimit>
    {
        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
