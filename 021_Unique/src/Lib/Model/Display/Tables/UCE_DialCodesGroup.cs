/*
 * Maps one row of the UCE_DialCodesGroup table to an object with two columns, a key and a group
 * name. Each is read and written through a property whose setter reports the change by column
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_DialCodesGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DialCodesGroup : CairsDBRecord<UCE_DialCodesGroup>
    {
        public UCE_DialCodesGroup()
        {
            // Assigning through the property rather than the field means a new record starts with
            // GUID already reported as modified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Dial_Codes_Group;
        [Column("Dial_Codes_Group")]
        public string Dial_Codes_Group
        {
            get { return _Dial_Codes_Group; }
            set { _Dial_Codes_Group = value; MarkColumnModified("Dial_Codes_Group"); }
        }
    }
}
