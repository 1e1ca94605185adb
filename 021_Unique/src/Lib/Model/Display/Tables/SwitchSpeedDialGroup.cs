/*
 * Maps one row of SwitchSpeedDialGroup: a group tied to a switch by SwitchGUID, with a group
 * number and a begin and end range. SwitchSpeedDialGroupMember rows point back to it through their
 * SwitchSpeedDialGroupGUID. The constructor creates the GUID key, and each setter reports its
 * column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSpeedDialGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroup : CairsDBRecord<SwitchSpeedDialGroup>
    {
        public SwitchSpeedDialGroup()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// GroupNumber, Begin_Range and End_Range are strings, so any comparison of the range ends
        /// is textual unless a caller parses them. Nothing here checks that Begin_Range comes
        /// before End_Range.
        /// </summary>
        private string _GroupNumber;
        [Column("GroupNumber")]
        public string GroupNumber
        {
            get { return _GroupNumber; }
            set { _GroupNumber = value; MarkColumnModified("GroupNumber"); }
        }

        private string _Begin_Range;
        [Column("Begin_Range")]
        public string Begin_Range
        {
            get { return _Begin_Range; }
            set { _Begin_Range = value; MarkColumnModified("Begin_Range"); }
        }

        private string _End_Range;
        [Column("End_Range")]
        public string End_Range
        {
            get { return _End_Range; }
            set { _End_Range = value; MarkColumnModified("End_Range"); }
        }
    }
}
