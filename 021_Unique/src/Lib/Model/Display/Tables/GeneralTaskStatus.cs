/*
 * Maps the GeneralTaskStatus table, which is keyed by a GUID and holds one status text. Each
 * setter records its change through MarkColumnModified under the column's own name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GeneralTaskStatus")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskStatus : CairsDBRecord<GeneralTaskStatus>
    {
        /// <summary>
        /// The key is declared with AutoIncrement = false, so the database does not supply it. The
        /// constructor gives each new instance a fresh Guid, and because it uses the setter, GUID
        /// is marked as modified from the start.
        /// </summary>
        public GeneralTaskStatus()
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

        private string _General_Task_Status;
        [Column("General_Task_Status")]
        public string General_Task_Status
        {
            get { return _General_Task_Status; }
            set { _General_Task_Status = value; MarkColumnModified("General_Task_Status"); }
        }
    }
}
