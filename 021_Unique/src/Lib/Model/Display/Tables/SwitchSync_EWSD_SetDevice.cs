/*
 * Maps a SwitchSync_EWSD_SetDevice row to an object through NPoco attributes; it has the most
 * columns of the switch records here. ExplicitColumns restricts the mapping to [Column]
 * properties, and each setter writes its field and then names its column to MarkColumnModified.
 * Four required Guid columns (GUID, SwitchGUID, SetTypeGUID, SetMainGUID) sit alongside six
 * optional Guid? references and many nullable bytes and strings, so most properties can hold null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSync_EWSD_SetDevice")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_SetDevice : CairsDBRecord<SwitchSync_EWSD_SetDevice>
    {
        /// <summary>
        /// A new GUID is generated for each instance because the key is declared with AutoIncrement
        /// = false.
        /// </summary>
        public SwitchSync_EWSD_SetDevice()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// This is a nullable bool, so it can be true, false or null.
        /// </summary>
        private bool? _DataSame;
        [Column("DataSame")]
        public bool? DataSame
        {
            get { return _DataSame; }
            set { _DataSame = value; MarkColumnModified("DataSame"); }
        }

        /// <summary>
        /// Port_Name is a plain string here too, so matching it to the Port_Name of a
        /// SwitchSync_EWSD_Port row is left to callers.
        /// </summary>
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private byte? _Set_Category;
        [Column("Set_Category")]
        public byte? Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }

        /// <summary>
        /// It is stored as text, so leading zeros survive, unlike RAX, which is numeric.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// SetTypeGUID and SetMainGUID are non-nullable Guids, so unlike the Guid? columns below
        /// they always hold a value and cannot be set to null from this class.
        /// </summary>
        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        /// <summary>
        /// Set_Name_In_Switch and Manufacturer_Feature_Name are free strings, and nothing in this
        /// class checks them against other tables.
        /// </summary>
        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        /// <summary>
        /// This is a nullable byte, so it holds 0 to 255 or null. A button number such as 300,
        /// which fits the short ButtonNumber in SwitchSync_EWSD_KeyFeature, cannot be assigned
        /// here.
        /// </summary>
        private byte? _Button_Number;
        [Column("Button_Number")]
        public byte? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// This is also a nullable byte, limited to 0 to 255.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        /// <summary>
        /// These three Guid? columns pair with the three Data-prefixed Guid? columns below. Each of
        /// the six can be null independently of the others.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        private System.Guid? _LCCAccessGUID;
        [Column("LCCAccessGUID")]
        public System.Guid? LCCAccessGUID
        {
            get { return _LCCAccessGUID; }
            set { _LCCAccessGUID = value; MarkColumnModified("LCCAccessGUID"); }
        }

        private System.Guid? _LCCRestrictionGUID;
        [Column("LCCRestrictionGUID")]
        public System.Guid? LCCRestrictionGUID
        {
            get { return _LCCRestrictionGUID; }
            set { _LCCRestrictionGUID = value; MarkColumnModified("LCCRestrictionGUID"); }
        }

        /// <summary>
        /// This is the Data-prefixed counterpart of LineClassCodeGUID, and setting one does not set
        /// the other.
        /// </summary>
        private System.Guid? _DataLineClassCodeGUID;
        [Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID
        {
            get { return _DataLineClassCodeGUID; }
            set { _DataLineClassCodeGUID = value; MarkColumnModified("DataLineClassCodeGUID"); }
        }

        private System.Guid? _DataLCCAccessGUID;
        [Column("DataLCCAccessGUID")]
        public System.Guid? DataLCCAccessGUID
        {
            get { return _DataLCCAccessGUID; }
            set { _DataLCCAccessGUID = value; MarkColumnModified("DataLCCAccessGUID"); }
        }

        private System.Guid? _DataLCCRestrictionGUID;
        [Column("DataLCCRestrictionGUID")]
        public System.Guid? DataLCCRestrictionGUID
        {
            get { return _DataLCCRestrictionGUID; }
            set { _DataLCCRestrictionGUID = value; MarkColumnModified("DataLCCRestrictionGUID"); }
        }

        /// <summary>
        /// It has the same column name as FKMName in SwitchSync_EWSD_KeyFeature and is held here as
        /// a nullable string.
        /// </summary>
        private string _FKMName;
        [Column("FKMName")]
        public string FKMName
        {
            get { return _FKMName; }
            set { _FKMName = value; MarkColumnModified("FKMName"); }
        }

        private string _Call_Pickup_Group;
        [Column("Call_Pickup_Group")]
        public string Call_Pickup_Group
        {
            get { return _Call_Pickup_Group; }
            set { _Call_Pickup_Group = value; MarkColumnModified("Call_Pickup_Group"); }
        }

        private string _Intercom_Group;
        [Column("Intercom_Group")]
        public string Intercom_Group
        {
            get { return _Intercom_Group; }
            set { _Intercom_Group = value; MarkColumnModified("Intercom_Group"); }
        }

        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        /// <summary>
        /// RAX is a nullable int rather than a string like the group columns above, so it stores
        /// only whole numbers from -2147483648 to 2147483647, or null.
        /// </summary>
        private int? _RAX;
        [Column("RAX")]
        public int? RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }

        private string _Ring_Type;
        [Column("Ring_Type")]
        public string Ring_Type
        {
            get { return _Ring_Type; }
            set { _Ring_Type = value; MarkColumnModified("Ring_Type"); }
        }

        /// <summary>
        /// Set_Manufacturer and Status are nullable bytes, and this class does not interpret their
        /// numeric values.
        /// </summary>
        private byte? _Set_Manufacturer;
        [Column("Set_Manufacturer")]
        public byte? Set_Manufacturer
        {
            get { return _Set_Manufacturer; }
            set { _Set_Manufacturer = value; MarkColumnModified("Set_Manufacturer"); }
        }

        private byte? _Status;
        [Column("Status")]
        public byte? Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// No length check happens here; the setter stores whatever string it is given, including
        /// null.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
