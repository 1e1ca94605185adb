/*
 * Represents one row of the MultilineHuntGroupManagment table as a serializable object for the
 * mapper imported from Unique.Lib.NPoco. Each column is a public property over a private backing
 * field. Each setter stores the value and then calls MarkColumnModified, which is inherited from
 * CairsDBRecord, passing the same literal that the Column attribute carries. Getters only return
 * the field. Nothing here validates, converts or relates values, and the class neither declares a
 * primary key nor assigns any field in a constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to members tagged with Column, so a property added without
    /// that attribute is ignored by the mapper. Serializable marks the type for runtime
    /// serialization, which works on fields, private backing fields included.
    /// </summary>
    [Serializable]
    [TableName("MultilineHuntGroupManagment")]
    [ExplicitColumns]
    [DisplayModel]
    public class MultilineHuntGroupManagment : CairsDBRecord<MultilineHuntGroupManagment>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The literal passed to MarkColumnModified matches the Column name above, and every
            // setter in this class keeps that pairing; change both strings together when renaming
            // a column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Hunt_Group_Name;
        [Column("Hunt_Group_Name")]
        public string Hunt_Group_Name
        {
            get { return _Hunt_Group_Name; }
            set { _Hunt_Group_Name = value; MarkColumnModified("Hunt_Group_Name"); }
        }

        private int _Position;
        [Column("Position")]
        public int Position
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

        private string _Port_Number;
        [Column("Port_Number")]
        public string Port_Number
        {
            get { return _Port_Number; }
            set { _Port_Number = value; MarkColumnModified("Port_Number"); }
        }

        /// <summary>
        /// A byte column holds 0 to 255, so an int such as 300 cast with (byte) in an unchecked
        /// context wraps to 44 before it ever reaches this setter.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Set_Device;
        [Column("Set_Device")]
        public string Set_Device
        {
            get { return _Set_Device; }
            set { _Set_Device = value; MarkColumnModified("Set_Device"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Unlike SiteGUID, this key and the byte? and int? columns below are nullable, so a row
        /// may have no switch at all; assigning null is stored and marked modified like any other
        /// value.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Switch;
        [Column("Switch")]
        public string Switch
        {
            get { return _Switch; }
            set { _Switch = value; MarkColumnModified("Switch"); }
        }

        private byte? _Manufacturer;
        [Column("Manufacturer")]
        public byte? Manufacturer
        {
            get { return _Manufacturer; }
            set { _Manufacturer = value; MarkColumnModified("Manufacturer"); }
        }

        private byte? _Device_Type;
        [Column("Device_Type")]
        public byte? Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private int? _SwitchType;
        [Column("SwitchType")]
        public int? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }
    }
}
