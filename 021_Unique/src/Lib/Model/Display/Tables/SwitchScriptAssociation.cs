/*
 * Maps rows of the SwitchScriptAssociation table onto a record whose properties each mirror the
 * column named in their Column attribute. Because of ExplicitColumns, only members that carry
 * Column are mapped. Each setter stores the value in its backing field and then passes the same
 * column name to the inherited MarkColumnModified, so the record tracks which columns were
 * assigned. If a property is renamed, the attribute string and the setter string must stay
 * identical.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class declares no PrimaryKey attribute, unlike several sibling tables, and no
    /// constructor fills GUID, so callers set it themselves.
    /// </summary>
    [Serializable]
    [TableName("SwitchScriptAssociation")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptAssociation : CairsDBRecord<SwitchScriptAssociation>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _ScriptAssocGUID;
        [Column("ScriptAssocGUID")]
        public System.Guid? ScriptAssocGUID
        {
            get { return _ScriptAssocGUID; }
            set { _ScriptAssocGUID = value; MarkColumnModified("ScriptAssocGUID"); }
        }

        private byte? _SwitchType;
        [Column("SwitchType")]
        public byte? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private string _Script_Category;
        [Column("Script_Category")]
        public string Script_Category
        {
            get { return _Script_Category; }
            set { _Script_Category = value; MarkColumnModified("Script_Category"); }
        }

        private string _Script_Name;
        [Column("Script_Name")]
        public string Script_Name
        {
            get { return _Script_Name; }
            set { _Script_Name = value; MarkColumnModified("Script_Name"); }
        }

        private byte? _WorkOrderRunTime;
        [Column("WorkOrderRunTime")]
        public byte? WorkOrderRunTime
        {
            get { return _WorkOrderRunTime; }
            set { _WorkOrderRunTime = value; MarkColumnModified("WorkOrderRunTime"); }
        }

        private System.Guid? _RunFromWorkCenterGUID;
        [Column("RunFromWorkCenterGUID")]
        public System.Guid? RunFromWorkCenterGUID
        {
            get { return _RunFromWorkCenterGUID; }
            set { _RunFromWorkCenterGUID = value; MarkColumnModified("RunFromWorkCenterGUID"); }
        }

        /// <summary>
        /// IsAssigned is a nullable int rather than a bool, so readers must handle null and any
        /// integer the column holds, not only 0 and 1.
        /// </summary>
        private int? _IsAssigned;
        [Column("IsAssigned")]
        public int? IsAssigned
        {
            get { return _IsAssigned; }
            set { _IsAssigned = value; MarkColumnModified("IsAssigned"); }
        }
    }
}
