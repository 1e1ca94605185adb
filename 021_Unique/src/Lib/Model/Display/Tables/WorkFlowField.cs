/*
 * Maps the WorkFlowField table, keyed on a GUID that the constructor generates through the setter.
 * Each row ties a WorkFlowGUID and a WorkCenterGUID to a field name, a table name, a byte
 * Time_Frame and an int Position, along with several flags and an optional display name. Setters
 * store each value and pass the column name to MarkColumnModified, so assignments made by the
 * constructor and by callers are reported the same way.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowField")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowField : CairsDBRecord<WorkFlowField>
    {
        public WorkFlowField()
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

        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        /// <summary>
        /// Field_Name and Table_Name are held as plain strings, and nothing here checks that they
        /// name a real table or column.
        /// </summary>
        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// IsOptional is a non-nullable bool, while IsComponent, IsDataGroup and IsInGroup below
        /// are nullable, so only those three can be null.
        /// </summary>
        private bool _IsOptional;
        [Column("IsOptional")]
        public bool IsOptional
        {
            get { return _IsOptional; }
            set { _IsOptional = value; MarkColumnModified("IsOptional"); }
        }

        private bool? _IsComponent;
        [Column("IsComponent")]
        public bool? IsComponent
        {
            get { return _IsComponent; }
            set { _IsComponent = value; MarkColumnModified("IsComponent"); }
        }

        private bool? _IsDataGroup;
        [Column("IsDataGroup")]
        public bool? IsDataGroup
        {
            get { return _IsDataGroup; }
            set { _IsDataGroup = value; MarkColumnModified("IsDataGroup"); }
        }

        private bool? _IsInGroup;
        [Column("IsInGroup")]
        public bool? IsInGroup
        {
            get { return _IsInGroup; }
            set { _IsInGroup = value; MarkColumnModified("IsInGroup"); }
        }

        /// <summary>
        /// DisplayName is a separate string from Field_Name and is null until set or loaded.
        /// </summary>
        private string _DisplayName;
        [Column("DisplayName")]
        public string DisplayName
        {
            get { return _DisplayName; }
            set { _DisplayName = value; MarkColumnModified("DisplayName"); }
        }
    }
}
