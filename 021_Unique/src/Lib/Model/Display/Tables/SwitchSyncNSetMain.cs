/*
 * Maps rows of SwitchSyncNSetMain, which carries the set, button, directory and line class code
 * columns also found in SwitchSyncNSetDeviceList. It drops that class's feature and group-name
 * columns and adds port and button identifiers and Card_Type. SetGUID, Button_Number and
 * SetButtonGUID are non-nullable, so each object always carries them, while everything else may be
 * null. There is no PrimaryKey attribute and no constructor, so no Guid column is generated on
 * creation. Every setter passes its column name to MarkColumnModified, which must match the Column
 * attribute of the same property.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncNSetMain")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncNSetMain : CairsDBRecord<SwitchSyncNSetMain>
    {
        /// <summary>
        /// The four leading Guid columns are nullable, matching SwitchSyncNSetDeviceList, so values
        /// can be copied between the two classes without conversion.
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
        /// Directory_Number is a string, so its text is stored exactly as given, including leading
        /// zeros.
        /// </summary>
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

        /// <summary>
        /// SetGUID is non-nullable. Together with SetButtonGUID and Button_Number, it is one of the
        /// columns that always has a value in this class.
        /// </summary>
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
        /// Button_Number holds 0 to 255, so an unchecked cast of 300 would store 44.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Call_Appearance_Number is a nullable byte, so unlike Button_Number it can be left empty.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }

        /// <summary>
        /// The two groups of three line class code references are all nullable Guids and match the
        /// same columns in SwitchSyncNSetDeviceList one for one.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        private System.Guid? _LCC_Access;
        [Column("LCC_Access")]
        public System.Guid? LCC_Access
        {
            get { return _LCC_Access; }
            set { _LCC_Access = value; MarkColumnModified("LCC_Access"); }
        }

        private System.Guid? _LCC_Restriction;
        [Column("LCC_Restriction")]
        public System.Guid? LCC_Restriction
        {
            get { return _LCC_Restriction; }
            set { _LCC_Restriction = value; MarkColumnModified("LCC_Restriction"); }
        }

        private System.Guid? _DataLineClassCodeGUID;
        [Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID
        {
            get { return _DataLineClassCodeGUID; }
            set { _DataLineClassCodeGUID = value; MarkColumnModified("DataLineClassCodeGUID"); }
        }

        private System.Guid? _Data_LCC_Access;
        [Column("Data_LCC_Access")]
        public System.Guid? Data_LCC_Access
        {
            get { return _Data_LCC_Access; }
            set { _Data_LCC_Access = value; MarkColumnModified("Data_LCC_Access"); }
        }

        private System.Guid? _Data_LCC_Restriction;
        [Column("Data_LCC_Restriction")]
        public System.Guid? Data_LCC_Restriction
        {
            get { return _Data_LCC_Restriction; }
            set { _Data_LCC_Restriction = value; MarkColumnModified("Data_LCC_Restriction"); }
        }

        private string _FKMName;
        [Column("FKMName")]
        public string FKMName
        {
            get { return _FKMName; }
            set { _FKMName = value; MarkColumnModified("FKMName"); }
        }

        /// <summary>
        /// CXGRP is kept as a string and RAX as a nullable int, with the same column names as in
        /// SwitchSyncNSetDeviceList.
        /// </summary>
        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        private int? _RAX;
        [Column("RAX")]
        public int? RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }

        /// <summary>
        /// This column is RingType, not the Ring_Type of SwitchSyncNSetDeviceList, so a query or
        /// copy written for one class does not match the other by name.
        /// </summary>
        private string _RingType;
        [Column("RingType")]
        public string RingType
        {
            get { return _RingType; }
            set { _RingType = value; MarkColumnModified("RingType"); }
        }

        /// <summary>
        /// PortGUID is nullable, so a row may have a Port_Name without a PortGUID, or neither.
        /// </summary>
        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        /// <summary>
        /// SetButtonGUID is a non-nullable Guid that this class never generates. It holds whatever
        /// value was last assigned through its setter.
        /// </summary>
        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        /// <summary>
        /// Port_Name sits beside PortGUID, and the class does not check that the two agree.
        /// </summary>
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// Card_Type and Set_Category are nullable bytes, each limited to 0 to 255 when present.
        /// </summary>
        private byte? _Card_Type;
        [Column("Card_Type")]
        public byte? Card_Type
        {
            get { return _Card_Type; }
            set { _Card_Type = value; MarkColumnModified("Card_Type"); }
        }

        private byte? _Set_Category;
        [Column("Set_Category")]
        public byte? Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }
    }
}
