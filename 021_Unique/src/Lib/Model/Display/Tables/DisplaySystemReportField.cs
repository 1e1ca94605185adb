/*
 * Maps one row of DisplaySystemReportField: a field name with a Sort value, held under
 * DisplaySystemReportGroupGUID. The constructor generates the GUID key in code, because
 * AutoIncrement is false. Every setter writes its backing field and then reports its column name
 * to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DisplaySystemReportField")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DisplaySystemReportField : CairsDBRecord<DisplaySystemReportField>
    {
        public DisplaySystemReportField()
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

        private System.Guid _DisplaySystemReportGroupGUID;
        [Column("DisplaySystemReportGroupGUID")]
        public System.Guid DisplaySystemReportGroupGUID
        {
            get { return _DisplaySystemReportGroupGUID; }
            set { _DisplaySystemReportGroupGUID = value; MarkColumnModified("DisplaySystemReportGroupGUID"); }
        }

        /// <summary>
        /// Sort is a short, so it holds only -32768 to 32767. Assigning an int needs an explicit
        /// cast, and in an unchecked context (short)40000 wraps to 40000 - 65536 = -25536.
        /// </summary>
        private short _Sort;
        [Column("Sort")]
        public short Sort
        {
            get { return _Sort; }
            set { _Sort = value; MarkColumnModified("Sort"); }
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
