/*
 * Maps the SwitchScriptTableAssoc table, which links a ScriptGUID to a work order run-time byte
 * and an optional work center GUID. Each row is keyed by its own GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptTableAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptTableAssoc : CairsDBRecord<SwitchScriptTableAssoc>
    {
        /// <summary>
        /// GUID is set through its setter, so every new instance gets a fresh key that is already
        /// marked modified. Any later assignment to GUID replaces it.
        /// </summary>
        public SwitchScriptTableAssoc()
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

        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        /// <summary>
        /// Unlike the nullable WorkOrderRunTime on SwitchScriptAssociation, WorkOrderRuntime here
        /// is a non-nullable byte spelled with a lowercase t, and it is 0 until set.
        /// </summary>
        private byte _WorkOrderRuntime;
        [Column("WorkOrderRuntime")]
        public byte WorkOrderRuntime
        {
            get { return _WorkOrderRuntime; }
            set { _WorkOrderRuntime = value; MarkColumnModified("WorkOrderRuntime"); }
        }

        private System.Guid? _RunFromWorkCenterGUID;
        [Column("RunFromWorkCenterGUID")]
        public System.Guid? RunFromWorkCenterGUID
        {
            get { return _RunFromWorkCenterGUID; }
            set { _RunFromWorkCenterGUID = value; MarkColumnModified("RunFromWorkCenterGUID"); }
        }
    }
}
