/*
 * Maps one row of the HuntGroupMemberDataSync table onto a serializable record through the
 * NPoco-style attributes on the class and on each property. Every property is a private field
 * behind a getter and a setter. Each setter stores the value and then calls the inherited
 * MarkColumnModified with the same string used in its Column attribute, so the two names must stay
 * equal when a column is renamed. A new instance gets a fresh GUID key in its constructor, and the
 * other columns keep their C# defaults until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey with AutoIncrement = false means the database does not generate the GUID key, so
    /// the key must already be on the object before an insert. ExplicitColumns limits the mapping
    /// to members that carry a Column attribute.
    /// </summary>
    [Serializable]
    [TableName("HuntGroupMemberDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class HuntGroupMemberDataSync : CairsDBRecord<HuntGroupMemberDataSync>
    {
        public HuntGroupMemberDataSync()
        {
            // The constructor assigns through the property rather than the field, so it already
            // calls MarkColumnModified("GUID") and even an otherwise untouched new record has its
            // key column flagged.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are bytes, so they hold 0 to 255 and start at 0 on a
        /// new instance; no value in that range is given a meaning in this class.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// The Guid? and int? columns from here down accept null, and each plain column has a
        /// _CAIRS twin of the same type. The class keeps the two as separate values and never
        /// compares them or copies one into the other.
        /// </summary>
        private System.Guid? _SwitchHuntGroupMemberGUID;
        [Column("SwitchHuntGroupMemberGUID")]
        public System.Guid? SwitchHuntGroupMemberGUID
        {
            get { return _SwitchHuntGroupMemberGUID; }
            set { _SwitchHuntGroupMemberGUID = value; MarkColumnModified("SwitchHuntGroupMemberGUID"); }
        }

        private System.Guid? _SwitchHuntGroupMemberGUID_CAIRS;
        [Column("SwitchHuntGroupMemberGUID_CAIRS")]
        public System.Guid? SwitchHuntGroupMemberGUID_CAIRS
        {
            get { return _SwitchHuntGroupMemberGUID_CAIRS; }
            set { _SwitchHuntGroupMemberGUID_CAIRS = value; MarkColumnModified("SwitchHuntGroupMemberGUID_CAIRS"); }
        }

        private System.Guid? _DirectoryHuntGroupGUID;
        [Column("DirectoryHuntGroupGUID")]
        public System.Guid? DirectoryHuntGroupGUID
        {
            get { return _DirectoryHuntGroupGUID; }
            set { _DirectoryHuntGroupGUID = value; MarkColumnModified("DirectoryHuntGroupGUID"); }
        }

        private System.Guid? _DirectoryHuntGroupGUID_CAIRS;
        [Column("DirectoryHuntGroupGUID_CAIRS")]
        public System.Guid? DirectoryHuntGroupGUID_CAIRS
        {
            get { return _DirectoryHuntGroupGUID_CAIRS; }
            set { _DirectoryHuntGroupGUID_CAIRS = value; MarkColumnModified("DirectoryHuntGroupGUID_CAIRS"); }
        }

        private System.Guid? _Member;
        [Column("Member")]
        public System.Guid? Member
        {
            get { return _Member; }
            set { _Member = value; MarkColumnModified("Member"); }
        }

        private System.Guid? _Member_CAIRS;
        [Column("Member_CAIRS")]
        public System.Guid? Member_CAIRS
        {
            get { return _Member_CAIRS; }
            set { _Member_CAIRS = value; MarkColumnModified("Member_CAIRS"); }
        }

        /// <summary>
        /// Position is a nullable int, so an unset position reads as null rather than 0.
        /// </summary>
        private int? _Position;
        [Column("Position")]
        public int? Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private int? _Position_CAIRS;
        [Column("Position_CAIRS")]
        public int? Position_CAIRS
        {
            get { return _Position_CAIRS; }
            set { _Position_CAIRS = value; MarkColumnModified("Position_CAIRS"); }
        }
    }
}
