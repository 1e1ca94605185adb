/*
 * Maps one row of CellPhoneType, pairing a GUID key with the Cell_Phone_Type text. The constructor
 * assigns a new random GUID through the tracked setter, so a new instance already has its key set
 * and marked modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CellPhoneType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneType : CairsDBRecord<CellPhoneType>
    {
        public CellPhoneType()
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

        private string _Cell_Phone_Type;
        [Column("Cell_Phone_Type")]
        public string Cell_Phone_Type
        {
            get { return _Cell_Phone_Type; }
            set { _Cell_Phone_Type = value; MarkColumnModified("Cell_Phone_Type"); }
        }
    }
}
