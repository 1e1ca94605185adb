/*
 * Maps the Address table to a record of a labelled postal address keyed on GUID, with street,
 * city, region, postal code, ZIP+4, country and an optional type id. The constructor assigns a new
 * GUID through the property, and every setter stores its field and then marks its own column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table is Address, not Address_Main, and queries follow the TableName attribute.
    /// </summary>
    [Serializable]
    [TableName("Address")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Address_Main : CairsDBRecord<Address_Main>
    {
        public Address_Main()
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

        private string _Address_Label;
        [Column("Address_Label")]
        public string Address_Label
        {
            get { return _Address_Label; }
            set { _Address_Label = value; MarkColumnModified("Address_Label"); }
        }

        private string _Street;
        [Column("Street")]
        public string Street
        {
            get { return _Street; }
            set { _Street = value; MarkColumnModified("Street"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State_Province;
        [Column("State_Province")]
        public string State_Province
        {
            get { return _State_Province; }
            set { _State_Province = value; MarkColumnModified("State_Province"); }
        }

        private string _Zip_Postal;
        [Column("Zip_Postal")]
        public string Zip_Postal
        {
            get { return _Zip_Postal; }
            set { _Zip_Postal = value; MarkColumnModified("Zip_Postal"); }
        }

        /// <summary>
        /// ZipPlus4 is a separate string column next to Zip_Postal, and the setters do not combine,
        /// split or check either value.
        /// </summary>
        private string _ZipPlus4;
        [Column("ZipPlus4")]
        public string ZipPlus4
        {
            get { return _ZipPlus4; }
            set { _ZipPlus4 = value; MarkColumnModified("ZipPlus4"); }
        }

        private string _Country_Region;
        [Column("Country_Region")]
        public string Country_Region
        {
            get { return _Country_Region; }
            set { _Country_Region = value; MarkColumnModified("Country_Region"); }
        }

        /// <summary>
        /// Address_Type here is a nullable Guid, while the column of the same name in AddressType
        /// is a string, so values cannot be passed between the two classes as they are.
        /// </summary>
        private System.Guid? _Address_Type;
        [Column("Address_Type")]
        public System.Guid? Address_Type
        {
            get { return _Address_Type; }
            set { _Address_Type = value; MarkColumnModified("Address_Type"); }
        }
    }
}
