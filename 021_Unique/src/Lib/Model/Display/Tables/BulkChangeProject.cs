/*
 * Maps rows of BulkChangeProject, keyed by a GUID that the application generates, with a name, a
 * description, a free-text Properties column and two byte codes, Target and Operation.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkChangeProject")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkChangeProject : CairsDBRecord<BulkChangeProject>
    {
        /// <summary>
        /// AutoIncrement is off, so the key must exist before insert; the constructor assigns a
        /// fresh GUID through the property, which also marks the GUID column as modified on every
        /// new instance.
        /// </summary>
        public BulkChangeProject()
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

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        private byte _Target;
        [Column("Target")]
        public byte Target
        {
            get { return _Target; }
            set { _Target = value; MarkColumnModified("Target"); }
        }

        private byte _Operation;
        [Column("Operation")]
        public byte Operation
        {
            get { return _Operation; }
            set { _Operation = value; MarkColumnModified("Operation"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Properties is stored as a single string, and this class neither parses it nor checks its
        /// format.
        /// </summary>
        private string _Properties;
        [Column("Properties")]
        public string Properties
        {
            get { return _Properties; }
            set { _Properties = value; MarkColumnModified("Properties"); }
        }
    }
}
