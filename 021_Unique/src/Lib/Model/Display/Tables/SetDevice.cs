/*
 * Maps SetDevice rows holding a set type name, an optional manufacturer byte, a switch type,
 * protocol and version strings, four group totals, a category, expansion-module fields and a
 * Name_In_Switch string. The class declares no PrimaryKey and no constructor, so GUID is neither
 * generated nor declared as a key here and holds only what is assigned to it. Each property stores
 * its value and then passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetDevice")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetDevice : CairsDBRecord<SetDevice>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        /// <summary>
        /// SetManufacturer is a nullable byte, so null means no value while 0 is an ordinary value;
        /// code reading it checks HasValue before using Value.
        /// </summary>
        private byte? _SetManufacturer;
        [Column("SetManufacturer")]
        public byte? SetManufacturer
        {
            get { return _SetManufacturer; }
            set { _SetManufacturer = value; MarkColumnModified("SetManufacturer"); }
        }

        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private string _SetProtocol;
        [Column("SetProtocol")]
        public string SetProtocol
        {
            get { return _SetProtocol; }
            set { _SetProtocol = value; MarkColumnModified("SetProtocol"); }
        }

        private string _SetVersion;
        [Column("SetVersion")]
        public string SetVersion
        {
            get { return _SetVersion; }
            set { _SetVersion = value; MarkColumnModified("SetVersion"); }
        }

        /// <summary>
        /// The four group totals (standard, soft, feature and expansion) are each a byte capped at
        /// 255, and nothing in this class checks that they agree with one another.
        /// </summary>
        private byte _TotalStandardGroups;
        [Column("TotalStandardGroups")]
        public byte TotalStandardGroups
        {
            get { return _TotalStandardGroups; }
            set { _TotalStandardGroups = value; MarkColumnModified("TotalStandardGroups"); }
        }

        private byte _TotalSoftGroups;
        [Column("TotalSoftGroups")]
        public byte TotalSoftGroups
        {
            get { return _TotalSoftGroups; }
            set { _TotalSoftGroups = value; MarkColumnModified("TotalSoftGroups"); }
        }

        private byte _Set_Category;
        [Column("Set_Category")]
        public byte Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }

        private System.Guid? _ExpansionModuleGUID;
        [Column("ExpansionModuleGUID")]
        public System.Guid? ExpansionModuleGUID
        {
            get { return _ExpansionModuleGUID; }
            set { _ExpansionModuleGUID = value; MarkColumnModified("ExpansionModuleGUID"); }
        }

        /// <summary>
        /// Expansion_Module_Count is an int while the group totals are bytes, so copying it into
        /// one of them needs an explicit cast; it is also set independently of ExpansionModuleGUID,
        /// so a count can sit beside a null GUID.
        /// </summary>
        private int _Expansion_Module_Count;
        [Column("Expansion_Module_Count")]
        public int Expansion_Module_Count
        {
            get { return _Expansion_Module_Count; }
            set { _Expansion_Module_Count = value; MarkColumnModified("Expansion_Module_Count"); }
        }

        /// <summary>
        /// Base_Set_Type holds a nullable GUID, not a name string like Set_Type_Name, so assigning
        /// a type name to it does not compile.
        /// </summary>
        private System.Guid? _Base_Set_Type;
        [Column("Base_Set_Type")]
        public System.Guid? Base_Set_Type
        {
            get { return _Base_Set_Type; }
            set { _Base_Set_Type = value; MarkColumnModified("Base_Set_Type"); }
        }

        private byte _TotalFeatureGroups;
        [Column("TotalFeatureGroups")]
        public byte TotalFeatureGroups
        {
            get { return _TotalFeatureGroups; }
            set { _TotalFeatureGroups = value; MarkColumnModified("TotalFeatureGroups"); }
        }

        private byte _TotalExpansionGroups;
        [Column("TotalExpansionGroups")]
        public byte TotalExpansionGroups
        {
            get { return _TotalExpansionGroups; }
            set { _TotalExpansionGroups = value; MarkColumnModified("TotalExpansionGroups"); }
        }

        private string _Name_In_Switch;
        [Column("Name_In_Switch")]
        public string Name_In_Switch
        {
            get { return _Name_In_Switch; }
            set { _Name_In_Switch = value; MarkColumnModified("Name_In_Switch"); }
        }
    }
}
