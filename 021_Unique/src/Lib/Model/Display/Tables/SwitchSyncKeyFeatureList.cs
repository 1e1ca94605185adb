/*
 * Maps rows of SwitchSyncKeyFeatureList. Each row describes one button under an FKMName: its
 * ButtonNumber and Button_Type, a Feature_Name and a Manufacturer_Feature_Name, optional Activator
 * and Indicator flags, an optional GroupNumber, and an optional link to a switch. With no
 * PrimaryKey and no constructor, GUID is neither marked as the key nor generated here. The setters
 * report each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncKeyFeatureList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncKeyFeatureList : CairsDBRecord<SwitchSyncKeyFeatureList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SwitchGUID is nullable, so rows can exist with no switch attached.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _FKMName;
        [Column("FKMName")]
        public string FKMName
        {
            get { return _FKMName; }
            set { _FKMName = value; MarkColumnModified("FKMName"); }
        }

        /// <summary>
        /// ButtonNumber is a short, so it ranges from -32768 to 32767. Button_Type is a byte whose
        /// values this class does not define.
        /// </summary>
        private short _ButtonNumber;
        [Column("ButtonNumber")]
        public short ButtonNumber
        {
            get { return _ButtonNumber; }
            set { _ButtonNumber = value; MarkColumnModified("ButtonNumber"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        /// <summary>
        /// Activator and Indicator are bool?, which gives three states: true, false, or null when
        /// the column holds no value. Readers must keep null distinct from false.
        /// </summary>
        private bool? _Activator;
        [Column("Activator")]
        public bool? Activator
        {
            get { return _Activator; }
            set { _Activator = value; MarkColumnModified("Activator"); }
        }

        private bool? _Indicator;
        [Column("Indicator")]
        public bool? Indicator
        {
            get { return _Indicator; }
            set { _Indicator = value; MarkColumnModified("Indicator"); }
        }

        /// <summary>
        /// GroupNumber is byte? here, unlike the string GroupNumber on SwitchSpeedDialGroup, so a
        /// value from one cannot be assigned to the other without conversion.
        /// </summary>
        private byte? _GroupNumber;
        [Column("GroupNumber")]
        public byte? GroupNumber
        {
            get { return _GroupNumber; }
            set { _GroupNumber = value; MarkColumnModified("GroupNumber"); }
        }
    }
}
