/*
 * Holds one row of UCE_DigitsToAddDetails: a key, a DigitsToAddGUID, a Starting_With string, a
 * byte length and an NNX_Info_To_Add string. The constructor sets only the key, so DigitsToAddGUID
 * stays Guid.Empty until assigned. The table name is plural and the class name singular, so the
 * TableName attribute decides where the row is stored.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_DigitsToAddDetails")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DigitsToAddDetail : CairsDBRecord<UCE_DigitsToAddDetail>
    {
        public UCE_DigitsToAddDetail()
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

        private System.Guid _DigitsToAddGUID;
        [Column("DigitsToAddGUID")]
        public System.Guid DigitsToAddGUID
        {
            get { return _DigitsToAddGUID; }
            set { _DigitsToAddGUID = value; MarkColumnModified("DigitsToAddGUID"); }
        }

        private string _Starting_With;
        [Column("Starting_With")]
        public string Starting_With
        {
            get { return _Starting_With; }
            set { _Starting_With = value; MarkColumnModified("Starting_With"); }
        }

        /// <summary>
        /// Ext_Length is a byte, so it holds 0 to 255; a larger int needs an explicit cast, which
        /// wraps in an unchecked context, e.g. (byte)300 gives 44.
        /// </summary>
        private byte _Ext_Length;
        [Column("Ext_Length")]
        public byte Ext_Length
        {
            get { return _Ext_Length; }
            set { _Ext_Length = value; MarkColumnModified("Ext_Length"); }
        }

        private string _NNX_Info_To_Add;
        [Column("NNX_Info_To_Add")]
        public string NNX_Info_To_Add
        {
            get { return _NNX_Info_To_Add; }
            set { _NNX_Info_To_Add = value; MarkColumnModified("NNX_Info_To_Add"); }
        }
    }
}
