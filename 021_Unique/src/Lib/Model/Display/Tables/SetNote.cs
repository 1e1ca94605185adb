/*
 * Represents one SetNotes row: dated text attached to a set through SetMainGUID, with an optional
 * author identifier. The constructor assigns a fresh GUID so the client supplies the key, matching
 * the non-auto-increment primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetNotes")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetNote : CairsDBRecord<SetNote>
    {
        /// <summary>
        /// Because GUID is assigned through its setter, every newly built note already has "GUID"
        /// marked modified before any other property is set.
        /// </summary>
        public SetNote()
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

        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        /// <summary>
        /// Date_Of_Note is non-nullable, so an unset note carries DateTime's default rather than
        /// null.
        /// </summary>
        private System.DateTime _Date_Of_Note;
        [Column("Date_Of_Note")]
        public System.DateTime Date_Of_Note
        {
            get { return _Date_Of_Note; }
            set { _Date_Of_Note = value; MarkColumnModified("Date_Of_Note"); }
        }

        private string _Note_Text;
        [Column("Note_Text")]
        public string Note_Text
        {
            get { return _Note_Text; }
            set { _Note_Text = value; MarkColumnModified("Note_Text"); }
        }

        /// <summary>
        /// Author is nullable, so a note may exist without an author identifier.
        /// </summary>
        private System.Guid? _Author;
        [Column("Author")]
        public System.Guid? Author
        {
            get { return _Author; }
            set { _Author = value; MarkColumnModified("Author"); }
        }
    }
}
