/*
 * Maps the WorkFlowCustomField table, keyed on a GUID created in the constructor through the
 * setter, and holds a group name, a field name and a byte Field_Type. Each setter stores the value
 * and reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowCustomField")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowCustomField : CairsDBRecord<WorkFlowCustomField>
    {
        public WorkFlowCustomField()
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

        private string _Group_Name;
        [Column("Group_Name")]
        public string Group_Name
        {
            get { return _Group_Name; }
            set { _Group_Name = value; MarkColumnModified("Group_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        /// <summary>
        /// Field_Type is a byte from 0 to 255 whose codes are not defined in this class.
        /// </summary>
        private byte _Field_Type;
        [Column("Field_Type")]
        public byte Field_Type
        {
            get { return _Field_Type; }
            set { _Field_Type = value; MarkColumnModified("Field_Type"); }
        }
    }
}
