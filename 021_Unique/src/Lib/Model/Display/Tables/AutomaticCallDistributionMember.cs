/*
 * Maps a row of the AutomaticCallDistributionMember table that links one DirLineGUID to one
 * AcdGroupGUID, with an optional Position and an Is_Primary flag. The constructor assigns a new
 * GUID key, and each setter marks its column as modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AutomaticCallDistributionMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AutomaticCallDistributionMember : CairsDBRecord<AutomaticCallDistributionMember>
    {
        public AutomaticCallDistributionMember()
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

        private System.Guid _DirLineGUID;
        [Column("DirLineGUID")]
        public System.Guid DirLineGUID
        {
            get { return _DirLineGUID; }
            set { _DirLineGUID = value; MarkColumnModified("DirLineGUID"); }
        }

        private System.Guid _AcdGroupGUID;
        [Column("AcdGroupGUID")]
        public System.Guid AcdGroupGUID
        {
            get { return _AcdGroupGUID; }
            set { _AcdGroupGUID = value; MarkColumnModified("AcdGroupGUID"); }
        }

        /// <summary>
        /// Nullable, so null and 0 are different values: null stores NULL, and 0 is an actual
        /// position.
        /// </summary>
        private int? _Position;
        [Column("Position")]
        public int? Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// Starts as false on a new instance, and setting it to false still marks the column.
        /// </summary>
        private bool _Is_Primary;
        [Column("Is_Primary")]
        public bool Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }
    }
}
