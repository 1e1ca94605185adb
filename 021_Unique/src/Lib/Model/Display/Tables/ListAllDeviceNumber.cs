/*
 * Maps rows of ListAllDeviceNumbers, each listing a directory number with a phone type, an
 * optional button number, and a building, floor and room location. The class declares no primary
 * key and no constructor, so GUID is only what a caller or the mapper assigns. Each setter stores
 * its value and then calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ListAllDeviceNumbers")]
    [ExplicitColumns]
    [DisplayModel]
    public class ListAllDeviceNumber : CairsDBRecord<ListAllDeviceNumber>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Phone_Type;
        [Column("Phone_Type")]
        public string Phone_Type
        {
            get { return _Phone_Type; }
            set { _Phone_Type = value; MarkColumnModified("Phone_Type"); }
        }

        /// <summary>
        /// Button_Number is a nullable int, so a device with no button number keeps null rather
        /// than zero.
        /// </summary>
        private int? _Button_Number;
        [Column("Button_Number")]
        public int? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        /// <summary>
        /// Floor and Room are strings, so values such as "B1" or "12A" are kept as text rather than
        /// parsed as numbers.
        /// </summary>
        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }
    }
}
