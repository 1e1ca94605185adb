/*
 * Maps rows of SetTypesInSetTemplate. Each row joins a template name and an optional switch GUID
 * with the set's name inside the switch, plus the set type's GUID, name and category. No
 * PrimaryKey attribute is declared, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypesInSetTemplate")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypesInSetTemplate : CairsDBRecord<SetTypesInSetTemplate>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a template entry need not belong to a switch.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// This name is separate from Set_Type_Name below, so the two strings can differ for the
        /// same row.
        /// </summary>
        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        /// <summary>
        /// A byte category, 0 to 255, with the same type as Set_Category in SetType.
        /// </summary>
        private byte _Set_Category;
        [Column("Set_Category")]
        public byte Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }
    }
}
