/*
 * Maps a SwitchRequestParameterDetailed row. It has the same RequestGUID, Parameter_Name and
 * Parameter_Value columns as SwitchRequestParameter, plus an integer SortOrder.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No primary key is declared and no constructor sets any field. A new instance therefore has
    /// Guid.Empty, null strings and a SortOrder of 0.
    /// </summary>
    [Serializable]
    [TableName("SwitchRequestParameterDetailed")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestParameterDetailed : CairsDBRecord<SwitchRequestParameterDetailed>
    {
        private System.Guid _RequestGUID;
        [Column("RequestGUID")]
        public System.Guid RequestGUID
        {
            get { return _RequestGUID; }
            set { _RequestGUID = value; MarkColumnModified("RequestGUID"); }
        }

        private string _Parameter_Name;
        [Column("Parameter_Name")]
        public string Parameter_Name
        {
            get { return _Parameter_Name; }
            set { _Parameter_Name = value; MarkColumnModified("Parameter_Name"); }
        }

        private string _Parameter_Value;
        [Column("Parameter_Value")]
        public string Parameter_Value
        {
            get { return _Parameter_Value; }
            set { _Parameter_Value = value; MarkColumnModified("Parameter_Value"); }
        }

        /// <summary>
        /// SortOrder is held exactly as set; this class neither sorts nor renumbers rows.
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
