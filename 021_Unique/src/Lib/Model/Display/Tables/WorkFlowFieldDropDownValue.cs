/*
 * Maps a row of the WorkFlowFieldDropDownValues table, whose name is plural unlike the class, to
 * four columns: a name, a data value, a description and a sort order. No primary key is declared
 * and no column holds a GUID, so only the row's own values tell one row from another.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowFieldDropDownValues")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowFieldDropDownValue : CairsDBRecord<WorkFlowFieldDropDownValue>
    {
        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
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
        /// SortOrder is a non-nullable int that starts at 0, so every row whose order was never
        /// assigned carries the same 0.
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
