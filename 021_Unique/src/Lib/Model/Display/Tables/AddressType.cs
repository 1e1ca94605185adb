/*
 * Maps the AddressType table to a record of a GUID key and a type label. The constructor gives
 * every new instance a fresh GUID through the property, so GUID is marked modified from the start.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AddressType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AddressType : CairsDBRecord<AddressType>
    {
        public AddressType()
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

        private string _Address_Type;
        [Column("Address_Type")]
        public string Address_Type
        {
            get { return _Address_Type; }
            set { _Address_Type = value; MarkColumnModified("Address_Type"); }
        }
    }
}
