/*
 * Maps one row of the ConfiguredSetsSwitch table with 15 column properties. These include the
 * record, site and switch keys, a button number and type, directory and primary numbers, port and
 * display names, customer group fields and four optional Guid references. As in the location
 * tables, each setter stores into its private field and then passes the column name to the
 * inherited MarkColumnModified, with no validation or cross-property logic.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredSetsSwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetsSwitch : CairsDBRecord<ConfiguredSetsSwitch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Button_Number and Button_Type are byte, so each holds 0 to 255 and cannot be null.
        /// Assigning an int such as 300 needs an explicit cast, which in an unchecked context wraps
        /// it to 44 (300 minus 256).
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// ClassOfServiceGUID and CosGUID are separate columns, as are ClassOfRestrictionGUID and
        /// CorGUID. Each setter marks only its own name, so setting one member of a pair leaves the
        /// other unchanged and unreported.
        /// </summary>
        private System.Guid? _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _CosGUID;
        [Column("CosGUID")]
        public System.Guid? CosGUID
        {
            get { return _CosGUID; }
            set { _CosGUID = value; MarkColumnModified("CosGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _CorGUID;
        [Column("CorGUID")]
        public System.Guid? CorGUID
        {
            get { return _CorGUID; }
            set { _CorGUID = value; MarkColumnModified("CorGUID"); }
        }

        /// <summary>
        /// Customer_Group and Customer_SubGroup are independent strings. Nothing here requires the
        /// subgroup to belong to the group, or either one to be non-null.
        /// </summary>
        private string _Customer_Group;
        [Column("Customer_Group")]
        public string Customer_Group
        {
            get { return _Customer_Group; }
            set { _Customer_Group = value; MarkColumnModified("Customer_Group"); }
        }

        private string _Customer_SubGroup;
        [Column("Customer_SubGroup")]
        public string Customer_SubGroup
        {
            get { return _Customer_SubGroup; }
            set { _Customer_SubGroup = value; MarkColumnModified("Customer_SubGroup"); }
        }

        private string _Display_Name;
        [Column("Display_Name")]
        public string Display_Name
        {
            get { return _Display_Name; }
            set { _Display_Name = value; MarkColumnModified("Display_Name"); }
        }

        /// <summary>
        /// Primary_Number and Port_Name use the same column names and types as in
        /// ConfiguredSetsLocation, but the classes are unrelated and no code here copies values
        /// between them.
        /// </summary>
        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }
    }
}
