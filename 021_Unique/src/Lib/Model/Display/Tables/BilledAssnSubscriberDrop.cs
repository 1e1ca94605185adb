/*
 * Maps one row of the BilledAssnSubscriberDrop table to a GUID, a Full_Name string and a
 * BilledAssignmentGUID. Each setter stores the value and then names its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssnSubscriberDrop")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssnSubscriberDrop : CairsDBRecord<BilledAssnSubscriberDrop>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Full_Name is a reference type with no default, so it is null until assigned.
        /// </summary>
        private string _Full_Name;
        [Column("Full_Name")]
        public string Full_Name
        {
            get { return _Full_Name; }
            set { _Full_Name = value; MarkColumnModified("Full_Name"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }
    }
}
