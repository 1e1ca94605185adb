/*
 * Maps a Template411_ColumnMapping row, which pairs a table and field name with a custom name, an
 * ordering index and an Interface411GUID value. The constructor gives each new row its own GUID,
 * and setters report their column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Template411_ColumnMapping")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template411_ColumnMapping : CairsDBRecord<Template411_ColumnMapping>
    {
        public Template411_ColumnMapping()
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

        /// <summary>
        /// Interface411GUID is a plain Guid, so an unset value is Guid.Empty rather than null.
        /// </summary>
        private System.Guid _Interface411GUID;
        [Column("Interface411GUID")]
        public System.Guid Interface411GUID
        {
            get { return _Interface411GUID; }
            set { _Interface411GUID = value; MarkColumnModified("Interface411GUID"); }
        }

        /// <summary>
        /// Sort_Index is a byte, 0 to 255, so at most 256 distinct positions; an int must be cast
        /// to assign it, and in an unchecked context (byte)300 becomes 44.
        /// </summary>
        private byte _Sort_Index;
        [Column("Sort_Index")]
        public byte Sort_Index
        {
            get { return _Sort_Index; }
            set { _Sort_Index = value; MarkColumnModified("Sort_Index"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        /// <summary>
        /// Custom_Name is its own string column; nothing here falls back to Field_Name when it is
        /// null.
        /// </summary>
        private string _Custom_Name;
        [Column("Custom_Name")]
        public string Custom_Name
        {
            get { return _Custom_Name; }
            set { _Custom_Name = value; MarkColumnModified("Custom_Name"); }
        }
    }
}
