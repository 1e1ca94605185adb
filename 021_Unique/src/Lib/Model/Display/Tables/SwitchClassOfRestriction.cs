/*
 * Holds one row of Switch_Class_Of_Restriction, the table name using underscores unlike the class
 * name. Each row is a restriction code string with a description, attached to one switch through
 * SwitchGUID, plus an optional NameGuid. The constructor generates the GUID key, and every setter
 * reports its column to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Switch_Class_Of_Restriction")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchClassOfRestriction : CairsDBRecord<SwitchClassOfRestriction>
    {
        /// <summary>
        /// The key is generated here because AutoIncrement is off, and setting it through the
        /// property marks it modified at construction.
        /// </summary>
        public SwitchClassOfRestriction()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Class_Of_Restriction;
        [Column("Class_Of_Restriction")]
        public string Class_Of_Restriction
        {
            get { return _Class_Of_Restriction; }
            set { _Class_Of_Restriction = value; MarkColumnModified("Class_Of_Restriction"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// NameGuid is the only nullable column in this record, so a row may leave it NULL while
        /// SwitchGUID always holds a value.
        /// </summary>
        private System.Guid? _NameGuid;
        [Column("NameGuid")]
        public System.Guid? NameGuid
        {
            get { return _NameGuid; }
            set { _NameGuid = value; MarkColumnModified("NameGuid"); }
        }
    }
}
