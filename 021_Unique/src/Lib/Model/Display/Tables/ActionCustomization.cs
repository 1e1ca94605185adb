/*
 * Maps the ActionCustomization table to a record that gives an action key a custom name and help
 * text. Each setter stores its field and then marks its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is the string ActionKey, not GUID, and no constructor fills it, so the caller must
    /// set ActionKey before an insert.
    /// </summary>
    [Serializable]
    [TableName("ActionCustomization")]
    [PrimaryKey("ActionKey", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ActionCustomization : CairsDBRecord<ActionCustomization>
    {
        /// <summary>
        /// GUID is a plain column here and gets no value from a constructor.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ActionKey;
        [Column("ActionKey")]
        public string ActionKey
        {
            get { return _ActionKey; }
            set { _ActionKey = value; MarkColumnModified("ActionKey"); }
        }

        private string _Custom_Action_Name;
        [Column("Custom_Action_Name")]
        public string Custom_Action_Name
        {
            get { return _Custom_Action_Name; }
            set { _Custom_Action_Name = value; MarkColumnModified("Custom_Action_Name"); }
        }

        private string _Custom_Action_Help;
        [Column("Custom_Action_Help")]
        public string Custom_Action_Help
        {
            get { return _Custom_Action_Help; }
            set { _Custom_Action_Help = value; MarkColumnModified("Custom_Action_Help"); }
        }
    }
}
