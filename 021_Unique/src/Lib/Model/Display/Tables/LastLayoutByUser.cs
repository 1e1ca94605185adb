/*
 * Maps one row of the LastLayoutByUser table to an object that links a user GUID to a record
 * layout key and a schema key. Each property setter stores its value and then passes its column
 * name to the base record's MarkColumnModified, so the base class learns which columns were
 * assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LastLayoutByUser")]
    [PrimaryKey("Guid", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LastLayoutByUser : CairsDBRecord<LastLayoutByUser>
    {
        /// <summary>
        /// The primary key is declared without auto-increment, so the database does not generate it
        /// and a new GUID is made here instead. Assigning through the property also marks the Guid
        /// column modified.
        /// </summary>
        public LastLayoutByUser()
        {
            Guid = Guid.NewGuid();
        }

        private System.Guid _Guid;
        [Column("Guid")]
        public System.Guid Guid
        {
            get { return _Guid; }
            // The column is marked on every assignment, even when the new value equals the old
            // one.
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private string _RecordLayoutKey;
        [Column("RecordLayoutKey")]
        public string RecordLayoutKey
        {
            get { return _RecordLayoutKey; }
            set { _RecordLayoutKey = value; MarkColumnModified("RecordLayoutKey"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }
    }
}
