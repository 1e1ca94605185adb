/*
 * Maps rows of SwitchSpeedDialGroupView, where each row joins a speed dial group's Begin_Range and
 * End_Range with one member's GUID, Position, Number and Name. Unlike the table classes, it
 * declares no PrimaryKey and no constructor, so GUID is not generated and keeps its default until
 * it is assigned. The setters still report each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSpeedDialGroupView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupView : CairsDBRecord<SwitchSpeedDialGroupView>
    {
        private System.Guid _SwitchSpeedDialGroupGUID;
        [Column("SwitchSpeedDialGroupGUID")]
        public System.Guid SwitchSpeedDialGroupGUID
        {
            get { return _SwitchSpeedDialGroupGUID; }
            set { _SwitchSpeedDialGroupGUID = value; MarkColumnModified("SwitchSpeedDialGroupGUID"); }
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

        /// <summary>
        /// Because the class has no PrimaryKey attribute, nothing marks this GUID column as the
        /// key, even though it is mapped.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Position, Number and Name have the same types as on SwitchSpeedDialGroupMember, so
        /// values can be copied between the two without conversion.
        /// </summary>
        private byte _Position;
        [Column("Position")]
        public byte Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }
    }
}
