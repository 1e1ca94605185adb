/*
 * Maps a WorkFlowMain row, which holds a workflow name, two flags and a day count, under a GUID
 * key that the constructor creates. AutoIncrement = false means NPoco takes the key from the
 * object, so each new instance comes with its key in place.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowMain : CairsDBRecord<WorkFlowMain>
    {
        /// <summary>
        /// Each call to Guid.NewGuid gives a fresh value, so workflows created separately get
        /// distinct keys without a round trip to the database.
        /// </summary>
        public WorkFlowMain()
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

        private string _WorkFlow_Name;
        [Column("WorkFlow_Name")]
        public string WorkFlow_Name
        {
            get { return _WorkFlow_Name; }
            set { _WorkFlow_Name = value; MarkColumnModified("WorkFlow_Name"); }
        }

        /// <summary>
        /// Disabled and IsTroubleWorkFlow are plain bools, so a new instance has both flags false
        /// until they are set.
        /// </summary>
        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private bool _IsTroubleWorkFlow;
        [Column("IsTroubleWorkFlow")]
        public bool IsTroubleWorkFlow
        {
            get { return _IsTroubleWorkFlow; }
            set { _IsTroubleWorkFlow = value; MarkColumnModified("IsTroubleWorkFlow"); }
        }

        /// <summary>
        /// DaysToCompletion is a non-nullable int, so 0 serves both as the unset value and as a
        /// real count, and negative values are not rejected here.
        /// </summary>
        private int _DaysToCompletion;
        [Column("DaysToCompletion")]
        public int DaysToCompletion
        {
            get { return _DaysToCompletion; }
            set { _DaysToCompletion = value; MarkColumnModified("DaysToCompletion"); }
        }
    }
}
