/*
 * Maps the System_Action_Key_Definition table to a record that pairs an action key with its name.
 * Each setter stores its field and then marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class name differs from the table name. The key is the string Action_Key rather than
    /// GUID, and no constructor sets it.
    /// </summary>
    [Serializable]
    [TableName("System_Action_Key_Definition")]
    [PrimaryKey("Action_Key", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ActionKeyDefinition : CairsDBRecord<ActionKeyDefinition>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Action_Key;
        [Column("Action_Key")]
        public string Action_Key
        {
            get { return _Action_Key; }
            set { _Action_Key = value; MarkColumnModified("Action_Key"); }
        }

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }
    }
}
