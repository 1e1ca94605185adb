/*
 * Holds one row of ConfiguredSets: a set's key, a required site key, and optional switch,
 * template, type and subscriber keys. It also holds the organization name and path, primary
 * number, port name and twenty generic Set_Misc text columns. Every property is a backing field
 * plus a setter that stores the value and then passes the column name to MarkColumnModified, so
 * changing any property also marks its column. The class derives and validates nothing, and all
 * meaning of the codes and text is applied outside it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns restricts mapping to the members with a Column attribute, so the keys and
    /// all twenty misc properties must each keep their attribute to be read or written.
    /// </summary>
    [Serializable]
    [TableName("ConfiguredSets")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSet : CairsDBRecord<ConfiguredSet>
    {
        /// <summary>
        /// Mapped as a plain column; the class declares no primary key and, unlike the association
        /// classes, never assigns a new GUID in a constructor.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so the property always holds a Guid, whereas ConfiguredBaseSet holds the
        /// site only as text.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable, so a set need not be tied to any switch.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Organization and Organization_Path are text kept as stored; there is no organization key
        /// in this row.
        /// </summary>
        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Kept as a string, so leading zeros or separators in the number are preserved unchanged.
        /// </summary>
        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        /// <summary>
        /// The port name is free text, stored and returned unchanged.
        /// </summary>
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// SetTemplateGUID and SetTypeGUID are both nullable and independent, so a row can have
        /// either, both or neither, and nothing here requires the two to agree.
        /// </summary>
        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private System.Guid? _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// Set_Misc_1 to Set_Misc_20 are twenty generic text columns, all handled the same way.
        /// Adding one means adding its own backing field, Column attribute and matching
        /// MarkColumnModified string.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }

        private string _Set_Misc_6;
        [Column("Set_Misc_6")]
        public string Set_Misc_6
        {
            get { return _Set_Misc_6; }
            set { _Set_Misc_6 = value; MarkColumnModified("Set_Misc_6"); }
        }

        private string _Set_Misc_7;
        [Column("Set_Misc_7")]
        public string Set_Misc_7
        {
            get { return _Set_Misc_7; }
            set { _Set_Misc_7 = value; MarkColumnModified("Set_Misc_7"); }
        }

        private string _Set_Misc_8;
        [Column("Set_Misc_8")]
        public string Set_Misc_8
        {
            get { return _Set_Misc_8; }
            set { _Set_Misc_8 = value; MarkColumnModified("Set_Misc_8"); }
        }

        private string _Set_Misc_9;
        [Column("Set_Misc_9")]
        public string Set_Misc_9
        {
            get { return _Set_Misc_9; }
            set { _Set_Misc_9 = value; MarkColumnModified("Set_Misc_9"); }
        }

        /// <summary>
        /// From here on the names have two-digit suffixes. The suffix in the property, the Column
        /// attribute and the setter string must all match for the value to land in the right
        /// column.
        /// </summary>
        private string _Set_Misc_10;
        [Column("Set_Misc_10")]
        public string Set_Misc_10
        {
            get { return _Set_Misc_10; }
            set { _Set_Misc_10 = value; MarkColumnModified("Set_Misc_10"); }
        }

        private string _Set_Misc_11;
        [Column("Set_Misc_11")]
        public string Set_Misc_11
        {
            get { return _Set_Misc_11; }
            set { _Set_Misc_11 = value; MarkColumnModified("Set_Misc_11"); }
        }

        private string _Set_Misc_12;
        [Column("Set_Misc_12")]
        public string Set_Misc_12
        {
            get { return _Set_Misc_12; }
            set { _Set_Misc_12 = value; MarkColumnModified("Set_Misc_12"); }
        }

        private string _Set_Misc_13;
        [Column("Set_Misc_13")]
        public string Set_Misc_13
        {
            get { return _Set_Misc_13; }
            set { _Set_Misc_13 = value; MarkColumnModified("Set_Misc_13"); }
        }

        private string _Set_Misc_14;
        [Column("Set_Misc_14")]
        public string Set_Misc_14
        {
            get { return _Set_Misc_14; }
            set { _Set_Misc_14 = value; MarkColumnModified("Set_Misc_14"); }
        }

        private string _Set_Misc_15;
        [Column("Set_Misc_15")]
        public string Set_Misc_15
        {
            get { return _Set_Misc_15; }
            set { _Set_Misc_15 = value; MarkColumnModified("Set_Misc_15"); }
        }

        private string _Set_Misc_16;
        [Column("Set_Misc_16")]
        public string Set_Misc_16
        {
            get { return _Set_Misc_16; }
            set { _Set_Misc_16 = value; MarkColumnModified("Set_Misc_16"); }
        }

        private string _Set_Misc_17;
        [Column("Set_Misc_17")]
        public string Set_Misc_17
        {
            get { return _Set_Misc_17; }
            set { _Set_Misc_17 = value; MarkColumnModified("Set_Misc_17"); }
        }

        private string _Set_Misc_18;
        [Column("Set_Misc_18")]
        public string Set_Misc_18
        {
            get { return _Set_Misc_18; }
            set { _Set_Misc_18 = value; MarkColumnModified("Set_Misc_18"); }
        }

        private string _Set_Misc_19;
        [Column("Set_Misc_19")]
        public string Set_Misc_19
        {
            get { return _Set_Misc_19; }
            set { _Set_Misc_19 = value; MarkColumnModified("Set_Misc_19"); }
        }

        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }

        /// <summary>
        /// Nullable, so a set can exist with no subscriber; it is the last mapped column in the
        /// class.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
