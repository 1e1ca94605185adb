/*
 * Maps a ConferenceParticipantMaster row: a GUID key filled in by the constructor plus four
 * free-text columns, each setter storing its value and passing its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConferenceParticipantMaster")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConferenceParticipantMaster : CairsDBRecord<ConferenceParticipantMaster>
    {
        /// <summary>
        /// Because the key is not auto-incremented, each new instance supplies its own random GUID,
        /// which is marked modified through the setter.
        /// </summary>
        public ConferenceParticipantMaster()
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
        /// All four text columns start as null and accept any string, including an empty one; no
        /// length or format checks are made here.
        /// </summary>
        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        private string _Phone_Number;
        [Column("Phone_Number")]
        public string Phone_Number
        {
            get { return _Phone_Number; }
            set { _Phone_Number = value; MarkColumnModified("Phone_Number"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }
    }
}
