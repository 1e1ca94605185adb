/*
 * Maps SubscriberJobDescription rows holding one free-text job description for a SubscriberGUID,
 * keyed by a GUID that the constructor generates because the key is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberJobDescription")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberJobDescription : CairsDBRecord<SubscriberJobDescription>
    {
        public SubscriberJobDescription()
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
        /// Defaults to Guid.Empty on a new instance; nothing in this class limits a subscriber to
        /// one row.
        /// </summary>
        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// A plain string with no length check here, separate from SubscriberMain's own
        /// Job_Description column.
        /// </summary>
        private string _JobDescription;
        [Column("JobDescription")]
        public string JobDescription
        {
            get { return _JobDescription; }
            set { _JobDescription = value; MarkColumnModified("JobDescription"); }
        }
    }
}
