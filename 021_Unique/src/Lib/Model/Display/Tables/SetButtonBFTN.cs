/*
 * Maps a SetButtonBFTN row that has no generated key: the PrimaryKey attribute lists BFTN and
 * SetButtonGUID together, so the caller sets both, and the pair, not either column alone,
 * identifies a row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetButtonBFTN")]
    [PrimaryKey("BFTN,SetButtonGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetButtonBFTN : CairsDBRecord<SetButtonBFTN>
    {
        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private string _BFTN;
        [Column("BFTN")]
        public string BFTN
        {
            get { return _BFTN; }
            set { _BFTN = value; MarkColumnModified("BFTN"); }
        }
    }
}
