/*
 * Maps the WorkFlowCustomDropDownValues table, keyed on a GUID that the constructor generates.
 * Each row pairs a DataValue with a DataDescription under an optional CustomField_GUID and carries
 * an int SortOrder. Setters store the value and report the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowCustomDropDownValues")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowCustomDropDownValue : CairsDBRecord<WorkFlowCustomDropDownValue>
    {
        public WorkFlowCustomDropDownValue()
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
        /// CustomField_GUID is nullable, so a value row may have no custom field reference at all.
        /// </summary>
        private System.Guid? _CustomField_GUID;
        [Column("CustomField_GUID")]
        public System.Guid? CustomField_GUID
        {
            get { return _CustomField_GUID; }
            set { _CustomField_GUID = value; MarkColumnModified("CustomField_GUID"); }
        }

        private string _DataValue;
        [Column("DataValue")]
        public string DataValue
        {
            get { return _DataValue; }
            set { _DataValue = value; MarkColumnModified("DataValue"); }
        }

        private string _DataDescription;
        [Column("DataDescription")]
        public string DataDescription
        {
            get { return _DataDescription; }
            set { _DataDescription = value; MarkColumnModified("DataDescription"); }
        }

        /// <summary>
        /// SortOrder starts at 0 on a new instance, so rows left unset share the same order value.
        /// </summary>
        private int _SortOrder;
        [Column("SortOrder")]
        public int SortOrder
        {
            get { return _SortOrder; }
            set { _SortOrder = value; MarkColumnModified("SortOrder"); }
        }
    }
}
