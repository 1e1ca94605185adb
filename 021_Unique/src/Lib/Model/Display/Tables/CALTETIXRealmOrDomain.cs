/*
 * Maps rows of the CALTETIXRealmOrDomain table, each a key plus one text value, with no SwitchGUID
 * column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXRealmOrDomain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXRealmOrDomain : CairsDBRecord<CALTETIXRealmOrDomain>
    {
        /// <summary>
        /// Creates the GUID key in code, because the database does not generate it.
        /// </summary>
        public CALTETIXRealmOrDomain()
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

        private string _CALTETIX_Realm_or_Domain;
        [Column("CALTETIX_Realm_or_Domain")]
        public string CALTETIX_Realm_or_Domain
        {
            get { return _CALTETIX_Realm_or_Domain; }
            // Reassigning the same text still calls MarkColumnModified.
            set { _CALTETIX_Realm_or_Domain = value; MarkColumnModified("CALTETIX_Realm_or_Domain"); }
        }
    }
}
