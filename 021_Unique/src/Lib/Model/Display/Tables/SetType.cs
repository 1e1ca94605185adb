/*
 * Maps one row of the SetType table to an object whose setters each report the changed column name
 * to MarkColumnModified, inherited from CairsDBRecord. ExplicitColumns limits the mapping to
 * properties that carry a Column attribute. The key is the Set_Type_Name string, and AutoIncrement
 * is false, so the database does not generate it. Unlike the GUID-keyed tables beside it, SetType
 * has no constructor that fills GUID, so GUID keeps its default until a caller sets it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetType")]
    [PrimaryKey("Set_Type_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetType : CairsDBRecord<SetType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Each setter passes the same literal as its Column attribute. Renaming a column means
            // changing both strings, or they drift apart.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        private byte _Set_Category;
        [Column("Set_Category")]
        public byte Set_Category
        {
            get { return _Set_Category; }
            set { _Set_Category = value; MarkColumnModified("Set_Category"); }
        }

        /// <summary>
        /// This column is nullable, unlike Set_Category, so a row may leave the manufacturer empty.
        /// </summary>
        private byte? _Set_Manufacturer;
        [Column("Set_Manufacturer")]
        public byte? Set_Manufacturer
        {
            get { return _Set_Manufacturer; }
            set { _Set_Manufacturer = value; MarkColumnModified("Set_Manufacturer"); }
        }

        /// <summary>
        /// The group totals are bytes, so each holds 0 to 255. An unchecked cast such as (byte)300
        /// stores 44.
        /// </summary>
        private byte _Total_Standard_Groups;
        [Column("Total_Standard_Groups")]
        public byte Total_Standard_Groups
        {
            get { return _Total_Standard_Groups; }
            set { _Total_Standard_Groups = value; MarkColumnModified("Total_Standard_Groups"); }
        }

        private byte _Total_Soft_Groups;
        [Column("Total_Soft_Groups")]
        public byte Total_Soft_Groups
        {
            get { return _Total_Soft_Groups; }
            set { _Total_Soft_Groups = value; MarkColumnModified("Total_Soft_Groups"); }
        }

        /// <summary>
        /// A nullable Guid; a null value means the row names no base set type.
        /// </summary>
        private System.Guid? _Base_Set_Type;
        [Column("Base_Set_Type")]
        public System.Guid? Base_Set_Type
        {
            get { return _Base_Set_Type; }
            set { _Base_Set_Type = value; MarkColumnModified("Base_Set_Type"); }
        }

        private byte _Total_Feature_Groups;
        [Column("Total_Feature_Groups")]
        public byte Total_Feature_Groups
        {
            get { return _Total_Feature_Groups; }
            set { _Total_Feature_Groups = value; MarkColumnModified("Total_Feature_Groups"); }
        }

        private byte _Total_Expansion_Groups;
        [Column("Total_Expansion_Groups")]
        public byte Total_Expansion_Groups
        {
            get { return _Total_Expansion_Groups; }
            set { _Total_Expansion_Groups = value; MarkColumnModified("Total_Expansion_Groups"); }
        }

        private bool _Hidden;
        [Column("Hidden")]
        public bool Hidden
        {
            get { return _Hidden; }
            set { _Hidden = value; MarkColumnModified("Hidden"); }
        }
    }
}
