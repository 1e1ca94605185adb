/*
 * Maps a CallRecordUpdateDirectoryLineListing row that ties a Number string to organization, site
 * and subscriber Guids. The class only holds these four values; each setter stores its value and
 * then names its column to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallRecordUpdateDirectoryLineListing")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecordUpdateDirectoryLineListing : CairsDBRecord<CallRecordUpdateDirectoryLineListing>
    {
        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// SiteGUID is a plain Guid while OrganizationGUID and SubscriberGUID are nullable, so in
        /// this shape only the site reference cannot be null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
