/*
 * Maps one row of BilledHistoryFolderAssoc, linking a Folder_Name to an optional billing account
 * and an optional billed history, keyed by its own GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryFolderAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryFolderAssoc : CairsDBRecord<BilledHistoryFolderAssoc>
    {
        /// <summary>
        /// The key is not auto-incremented, so each new object gets a fresh Guid, assigned through
        /// the property setter so that the key column is reported to MarkColumnModified.
        /// </summary>
        public BilledHistoryFolderAssoc()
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
        /// Both link columns are Guid?, so a folder entry can carry either link, both links or
        /// neither.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Folder_Name is a plain string, null until assigned.
        /// </summary>
        private string _Folder_Name;
        [Column("Folder_Name")]
        public string Folder_Name
        {
            get { return _Folder_Name; }
            set { _Folder_Name = value; MarkColumnModified("Folder_Name"); }
        }
    }
}
