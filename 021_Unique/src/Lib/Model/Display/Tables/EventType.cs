/*
 * Maps a row of EventType, made up of a generated GUID key, a Name string and an IsSystemType
 * flag. Each setter stores its value and reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EventType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EventType : CairsDBRecord<EventType>
    {
        /// <summary>
        /// Setting GUID through the property marks it modified, and a loaded row replaces the value
        /// when it assigns GUID.
        /// </summary>
        public EventType()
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

        /// <summary>
        /// IsSystemType is a plain bool and reads false on a new object.
        /// </summary>
        private bool _IsSystemType;
        [Column("IsSystemType")]
        public bool IsSystemType
        {
            get { return _IsSystemType; }
            set { _IsSystemType = value; MarkColumnModified("IsSystemType"); }
        }
    }
}
