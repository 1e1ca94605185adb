/*
 * Maps rows of SwitchSyncHuntGroupList. Each row pairs a directory hunt group, by GUID and name,
 * with one Position, Directory_Number and Port_Name, and optionally with a switch. It declares no
 * PrimaryKey and no constructor, so GUID is not generated here and holds only what is assigned.
 * The setters report each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncHuntGroupList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHuntGroupList : CairsDBRecord<SwitchSyncHuntGroupList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SwitchGUID is nullable, so a row can have no switch, while DirectoryHuntGroupGUID always
        /// holds a value.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _DirectoryHuntGroupGUID;
        [Column("DirectoryHuntGroupGUID")]
        public System.Guid DirectoryHuntGroupGUID
        {
            get { return _DirectoryHuntGroupGUID; }
            set { _DirectoryHuntGroupGUID = value; MarkColumnModified("DirectoryHuntGroupGUID"); }
        }

        private string _Hunt_Group_Name;
        [Column("Hunt_Group_Name")]
        public string Hunt_Group_Name
        {
            get { return _Hunt_Group_Name; }
            set { _Hunt_Group_Name = value; MarkColumnModified("Hunt_Group_Name"); }
        }

        /// <summary>
        /// Position is an int here, wider than the byte positions on the speed dial classes, and
        /// nothing limits its range or requires it to be unique.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }
    }
}
