/*
 * Maps SwitchSyncSetDeviceList rows: a wide record that ties a set to its line, number plan
 * listing, site, switch, port, type and template. It also holds per-button feature names, a
 * category, a line class code, group names, an intercom address, and the CXGRP and RAX columns.
 * The class has no PrimaryKey attribute and no constructor, so nothing generates a key and each
 * field starts at its type's default. Every setter stores the value and calls MarkColumnModified
 * with the same string as its Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Runtime serialization under [Serializable] copies the twenty-four backing fields below, so
    /// renaming a field or changing its type alters the serialized data.
    /// </summary>
    [Serializable]
    [TableName("SwitchSyncSetDeviceList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncSetDeviceList : CairsDBRecord<SwitchSyncSetDeviceList>
    {
        /// <summary>
        /// Most link columns here are nullable Guid values, so a row can lack a line, listing, site
        /// or switch; SetGUID is the only non-nullable GUID. In SwitchSyncSetDeviceButtonList,
        /// DirectoryLineGUID and NumberPlanListingGUID are non-nullable, so copying a null from
        /// here into that class requires choosing a value explicitly.
        /// </summary>
        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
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
        /// The port name and the directory number are kept as strings, so leading zeros and
        /// non-digit characters pass through unchanged.
        /// </summary>
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private System.Guid? _PrimaryDirectoryLineListingGUID;
        [Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID
        {
            get { return _PrimaryDirectoryLineListingGUID; }
            set { _PrimaryDirectoryLineListingGUID = value; MarkColumnModified("PrimaryDirectoryLineListingGUID"); }
        }

        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private System.Guid? _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// The type and template links are both optional, so a row may reference a template with no
        /// type, or neither.
        /// </summary>
        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        /// <summary>
        /// Card_Type and Category are nullable bytes, while Button_Number is a plain byte that
        /// holds 0 until set.
        /// </summary>
        private byte? _Card_Type;
        [Column("Card_Type")]
        public byte? Card_Type
        {
            get { return _Card_Type; }
            set { _Card_Type = value; MarkColumnModified("Card_Type"); }
        }

        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Three feature text columns sit side by side; this class neither fills one from another
        /// nor checks that they agree.
        /// </summary>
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

        private string _Switch_Feature_Text;
        [Column("Switch_Feature_Text")]
        public string Switch_Feature_Text
        {
            get { return _Switch_Feature_Text; }
            set { _Switch_Feature_Text = value; MarkColumnModified("Switch_Feature_Text"); }
        }

        private byte? _Category;
        [Column("Category")]
        public byte? Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        /// <summary>
        /// Line_Class_Code is text, not a number, so any comparison on it is a string comparison.
        /// </summary>
        private string _Line_Class_Code;
        [Column("Line_Class_Code")]
        public string Line_Class_Code
        {
            get { return _Line_Class_Code; }
            set { _Line_Class_Code = value; MarkColumnModified("Line_Class_Code"); }
        }

        private string _FKMName;
        [Column("FKMName")]
        public string FKMName
        {
            get { return _FKMName; }
            set { _FKMName = value; MarkColumnModified("FKMName"); }
        }

        private string _CallPickUp_GroupName;
        [Column("CallPickUp_GroupName")]
        public string CallPickUp_GroupName
        {
            get { return _CallPickUp_GroupName; }
            set { _CallPickUp_GroupName = value; MarkColumnModified("CallPickUp_GroupName"); }
        }

        /// <summary>
        /// The intercom group name and the intercom address are independent strings, so a row can
        /// carry one without the other.
        /// </summary>
        private string _Intercom_GroupName;
        [Column("Intercom_GroupName")]
        public string Intercom_GroupName
        {
            get { return _Intercom_GroupName; }
            set { _Intercom_GroupName = value; MarkColumnModified("Intercom_GroupName"); }
        }

        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }

        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        /// <summary>
        /// RAX is the only int column in this class and is nullable, so it can hold values beyond a
        /// byte's 255 limit, for example 1000, or be stored as NULL.
        /// </summary>
        private int? _RAX;
        [Column("RAX")]
        public int? RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }
    }
}
