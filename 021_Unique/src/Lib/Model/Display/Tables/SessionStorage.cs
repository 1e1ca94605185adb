/*
 * Maps a SessionStorage row keyed by a GUID that the constructor generates, holding a LastUpdate
 * timestamp, a Description and a JsonData string, each written through a setter that reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SessionStorage")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SessionStorage : CairsDBRecord<SessionStorage>
    {
        public SessionStorage()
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
        /// LastUpdate is a non-nullable DateTime and nothing in this class sets it, so an object
        /// that is never assigned one keeps DateTime.MinValue.
        /// </summary>
        private System.DateTime _LastUpdate;
        [Column("LastUpdate")]
        public System.DateTime LastUpdate
        {
            get { return _LastUpdate; }
            set { _LastUpdate = value; MarkColumnModified("LastUpdate"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// JsonData is held as a raw string; no parsing or validation happens in this class.
        /// </summary>
        private string _JsonData;
        [Column("JsonData")]
        public string JsonData
        {
            get { return _JsonData; }
            set { _JsonData = value; MarkColumnModified("JsonData"); }
        }
    }
}
