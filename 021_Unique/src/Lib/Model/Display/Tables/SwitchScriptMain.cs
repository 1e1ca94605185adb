/*
 * Maps the SwitchScriptMain table, one row per Script_Category as its PrimaryKey declares. Each
 * row describes a script by name, public flag, set category and switch type, release phase, last
 * update date, routing and default run-time bytes, a related table and workflow, and help text.
 * AutoIncrement is false, so the key value comes from the caller rather than the database. Each
 * setter writes its field and passes its column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Under [Serializable], the runtime serializes the backing fields. Restoring an instance
    /// therefore sets those fields directly, without running the setters or MarkColumnModified.
    /// </summary>
    [Serializable]
    [TableName("SwitchScriptMain")]
    [PrimaryKey("Script_Category", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptMain : CairsDBRecord<SwitchScriptMain>
    {
        /// <summary>
        /// GUID is not the key here and no constructor fills it, so it stays at its default unless
        /// set. Only Script_Category identifies a row.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// As the sole key column, Script_Category must be unique across the table for a record to
        /// address exactly one row.
        /// </summary>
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

        /// <summary>
        /// IsPublic and ReleasePhase are non-nullable, so a new instance carries false and 0 until
        /// a caller assigns them.
        /// </summary>
        private bool _IsPublic;
        [Column("IsPublic")]
        public bool IsPublic
        {
            get { return _IsPublic; }
            set { _IsPublic = value; MarkColumnModified("IsPublic"); }
        }

        private byte? _SetCategory;
        [Column("SetCategory")]
        public byte? SetCategory
        {
            get { return _SetCategory; }
            set { _SetCategory = value; MarkColumnModified("SetCategory"); }
        }

        private byte _ReleasePhase;
        [Column("ReleasePhase")]
        public byte ReleasePhase
        {
            get { return _ReleasePhase; }
            set { _ReleasePhase = value; MarkColumnModified("ReleasePhase"); }
        }

        /// <summary>
        /// No setter in this class touches Last_Updated_Date, so callers that change the record
        /// must assign it themselves.
        /// </summary>
        private System.DateTime _Last_Updated_Date;
        [Column("Last_Updated_Date")]
        public System.DateTime Last_Updated_Date
        {
            get { return _Last_Updated_Date; }
            set { _Last_Updated_Date = value; MarkColumnModified("Last_Updated_Date"); }
        }

        private byte? _SwitchType;
        [Column("SwitchType")]
        public byte? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private byte? _RoutingConfiguration;
        [Column("RoutingConfiguration")]
        public byte? RoutingConfiguration
        {
            get { return _RoutingConfiguration; }
            set { _RoutingConfiguration = value; MarkColumnModified("RoutingConfiguration"); }
        }

        private byte? _DefaultWorkOrderRuntime;
        [Column("DefaultWorkOrderRuntime")]
        public byte? DefaultWorkOrderRuntime
        {
            get { return _DefaultWorkOrderRuntime; }
            set { _DefaultWorkOrderRuntime = value; MarkColumnModified("DefaultWorkOrderRuntime"); }
        }

        private byte? _DataRowState;
        [Column("DataRowState")]
        public byte? DataRowState
        {
            get { return _DataRowState; }
            set { _DataRowState = value; MarkColumnModified("DataRowState"); }
        }

        private string _RelatedCAIRSTable;
        [Column("RelatedCAIRSTable")]
        public string RelatedCAIRSTable
        {
            get { return _RelatedCAIRSTable; }
            set { _RelatedCAIRSTable = value; MarkColumnModified("RelatedCAIRSTable"); }
        }

        /// <summary>
        /// Related_WorkFlow_Type is an int? while the other type-like columns here are bytes, so it
        /// accepts a wider range and may be null.
        /// </summary>
        private int? _Related_WorkFlow_Type;
        [Column("Related_WorkFlow_Type")]
        public int? Related_WorkFlow_Type
        {
            get { return _Related_WorkFlow_Type; }
            set { _Related_WorkFlow_Type = value; MarkColumnModified("Related_WorkFlow_Type"); }
        }

        private string _Related_WorkFlow_Name;
        [Column("Related_WorkFlow_Name")]
        public string Related_WorkFlow_Name
        {
            get { return _Related_WorkFlow_Name; }
            set { _Related_WorkFlow_Name = value; MarkColumnModified("Related_WorkFlow_Name"); }
        }

        private string _Script_Help;
        [Column("Script_Help")]
        public string Script_Help
        {
            get { return _Script_Help; }
            set { _Script_Help = value; MarkColumnModified("Script_Help"); }
        }
    }
}
