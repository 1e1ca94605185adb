/*
 * Maps one row of ChartDetailByUser, keyed by its own GUID, that ties a UserGuid to a MetadataKey
 * and a SubKey string. The constructor fills GUID with a new random value through its setter, so
 * the key column is marked modified at creation.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ChartDetailByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ChartDetailByUser : CairsDBRecord<ChartDetailByUser>
    {
        public ChartDetailByUser()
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

        /// <summary>
        /// MetadataKey and SubKey are plain strings. The setters check neither length nor null.
        /// </summary>
        private string _MetadataKey;
        [Column("MetadataKey")]
        public string MetadataKey
        {
            get { return _MetadataKey; }
            set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
        }

        /// <summary>
        /// UserGuid is non-nullable, so an instance always holds some Guid for it.
        /// </summary>
        private System.Guid _UserGuid;
        [Column("UserGuid")]
        public System.Guid UserGuid
        {
            get { return _UserGuid; }
            set { _UserGuid = value; MarkColumnModified("UserGuid"); }
        }

        private string _SubKey;
        [Column("SubKey")]
        public string SubKey
        {
            get { return _SubKey; }
            set { _SubKey = value; MarkColumnModified("SubKey"); }
        }
    }
}
