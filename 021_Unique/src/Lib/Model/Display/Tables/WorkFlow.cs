/*
 * Maps the WorkFlows table, named in the plural unlike the class, keyed on a GUID that the
 * constructor generates through the setter. A new workflow therefore already has a unique key.
 * Setters store each value and report the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlows")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlow : CairsDBRecord<WorkFlow>
    {
        public WorkFlow()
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

        private string _WorkFlowName;
        [Column("WorkFlowName")]
        public string WorkFlowName
        {
            get { return _WorkFlowName; }
            set { _WorkFlowName = value; MarkColumnModified("WorkFlowName"); }
        }

        /// <summary>
        /// Disabled and IsTroubleWorkFlow are non-nullable bools that start false on a new
        /// instance.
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
        /// DaysToCompletion is an int with no range check here, so zero or negative values are
        /// stored as given.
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
