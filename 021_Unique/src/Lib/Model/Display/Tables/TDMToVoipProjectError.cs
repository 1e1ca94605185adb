/*
 * Maps the TDMToVoipProjectErrors table, keyed on GUID, to two Guid references, two text columns
 * and a flag. The constructor creates the key through the GUID setter, so it is marked modified at
 * once. Each setter stores its value and then calls MarkColumnModified with its Column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipProjectErrors")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectError : CairsDBRecord<TDMToVoipProjectError>
    {
        public TDMToVoipProjectError()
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

        private System.Guid _SessionGuid;
        /// <summary>
        /// SessionGuid and ProjectItemGuid are non-nullable Guid columns. Nothing here checks that
        /// they refer to existing rows.
        /// </summary>
        [Column("SessionGuid")]
        public System.Guid SessionGuid
        {
            get { return _SessionGuid; }
            set { _SessionGuid = value; MarkColumnModified("SessionGuid"); }
        }

        private System.Guid _ProjectItemGuid;
        [Column("ProjectItemGuid")]
        public System.Guid ProjectItemGuid
        {
            get { return _ProjectItemGuid; }
            set { _ProjectItemGuid = value; MarkColumnModified("ProjectItemGuid"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }

        private string _Advanced_Call_Stack;
        [Column("Advanced_Call_Stack")]
        public string Advanced_Call_Stack
        {
            get { return _Advanced_Call_Stack; }
            set { _Advanced_Call_Stack = value; MarkColumnModified("Advanced_Call_Stack"); }
        }

        private bool _Warning_Only;
        /// <summary>
        /// Warning_Only defaults to false, so an error record is a full error unless this is set to
        /// true.
        /// </summary>
        [Column("Warning_Only")]
        public bool Warning_Only
        {
            get { return _Warning_Only; }
            set { _Warning_Only = value; MarkColumnModified("Warning_Only"); }
        }
    }
}
