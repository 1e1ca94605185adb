/*
 * Maps one entry of the CustomDropdownFieldValues table, carrying a CustomDropdownMainGUID, its
 * value text, notes and an optional sort number. Setters store the value and report their column
 * through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class name is singular while the table name ends in s. The TableName attribute, not the
    /// class name, decides which table is used.
    /// </summary>
    [Serializable]
    [TableName("CustomDropdownFieldValues")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomDropdownFieldValue : CairsDBRecord<CustomDropdownFieldValue>
    {
        public CustomDropdownFieldValue()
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

        private System.Guid _CustomDropdownMainGUID;
        [Column("CustomDropdownMainGUID")]
        public System.Guid CustomDropdownMainGUID
        {
            get { return _CustomDropdownMainGUID; }
            set { _CustomDropdownMainGUID = value; MarkColumnModified("CustomDropdownMainGUID"); }
        }

        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Nullable, so an entry may have no sort position at all, and null is distinct from 0.
        /// </summary>
        private int? _Sort;
        [Column("Sort")]
        public int? Sort
        {
            get { return _Sort; }
            set { _Sort = value; MarkColumnModified("Sort"); }
        }
    }
}
