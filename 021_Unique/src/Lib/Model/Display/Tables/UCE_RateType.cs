/*
 * Maps one row of UCE_RateTypes, a key plus a Rate_Type name; the constructor fills the key and
 * every setter reports its column name after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_RateTypes")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_RateType : CairsDBRecord<UCE_RateType>
    {
        public UCE_RateType()
        {
            // Because the key goes through the setter, the GUID column is already marked modified
            // before any other property is set.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Rate_Type;
        [Column("Rate_Type")]
        public string Rate_Type
        {
            get { return _Rate_Type; }
            set { _Rate_Type = value; MarkColumnModified("Rate_Type"); }
        }
    }
}
