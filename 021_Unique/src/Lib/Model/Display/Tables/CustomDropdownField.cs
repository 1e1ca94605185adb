/*
 * Maps a CustomDropdownField row that holds only a generated GUID key and a field name, with each
 * setter reporting its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomDropdownField")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomDropdownField : CairsDBRecord<CustomDropdownField>
    {
        public CustomDropdownField()
        {
            // Gives each new instance a unique key before it is saved, since the database does not
            // generate one.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }
    }
}
