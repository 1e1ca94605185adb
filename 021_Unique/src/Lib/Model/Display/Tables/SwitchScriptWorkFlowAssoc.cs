/*
 * Maps the SwitchScriptWorkFlowAssoc table, which ties a workflow GUID to a script GUID and a
 * cancel-script GUID, along with a Runtime number and a Switch_Type byte. Each row is keyed by a
 * GUID generated in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptWorkFlowAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptWorkFlowAssoc : CairsDBRecord<SwitchScriptWorkFlowAssoc>
    {
        /// <summary>
        /// GUID is assigned via its setter, so new instances start with a fresh key already marked
        /// modified. With AutoIncrement false, the database does not supply one.
        /// </summary>
        public SwitchScriptWorkFlowAssoc()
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

        private int _Runtime;
        [Column("Runtime")]
        public int Runtime
        {
            get { return _Runtime; }
            set { _Runtime = value; MarkColumnModified("Runtime"); }
        }

        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        /// <summary>
        /// ScriptGUID and CancelScriptGUID are non-nullable, so a record cannot leave the cancel
        /// script as NULL through this class.
        /// </summary>
        private System.Guid _CancelScriptGUID;
        [Column("CancelScriptGUID")]
        public System.Guid CancelScriptGUID
        {
            get { return _CancelScriptGUID; }
            set { _CancelScriptGUID = value; MarkColumnModified("CancelScriptGUID"); }
        }

        /// <summary>
        /// The column is spelled Switch_Type, with an underscore, unlike SwitchType on other script
        /// tables, and queries against this table must use that spelling.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }
    }
}
