/*
 * Maps a CustomDropdownMain row: a generated GUID key plus table name, field name and notes
 * strings. Each setter writes its field and reports its column name through MarkColumnModified,
 * and the constructor's key assignment goes through that same setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomDropdownMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomDropdownMain : CairsDBRecord<CustomDropdownMain>
    {
        public CustomDropdownMain()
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
        /// Table_Name and Field_Name are plain strings, and nothing here checks that they name a
        /// real table or field.
        /// </summary>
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

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
