using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CellPhoneType")]
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneType : CairsDBRecord<CellPhoneType>
    {
        private string _Cell_Phone_Type;
        [Column("Cell_Phone_Type")]
        public string Cell_Phone_Type
        {
            get { return _Cell_Phone_Type; }
            set { _Cell_Phone_Type = value; MarkColumnModified("Cell_Phone_Type"); }
        }
    }
}
