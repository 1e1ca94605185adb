using System;
using System.Collections.Generic;
using Unique.Bindable;

namespace Unique.Framework.Notes.Model
{
    /// <summary>
    /// The notes of one record, in the order they are shown.
    /// </summary>
    [Serializable]
    public class NoteMain
    {
        public NoteMain()
        {
            this.NoteList = new List<NoteItem>();
        }

        public List<NoteItem> NoteList { get; private set; }
    }

    /// <summary>
    /// One note: who wrote it and when, its category, subject and text (plain and rich).
    /// </summary>
    [Serializable]
    public class NoteItem : BasePropertyManager
    {
        public NoteItem()
        {
            this.DateOfNote = new SimpleField<DateTime>();
            this.Author = new SimpleField<string>();
            this.Category = new NoteCategoryField();
            this.Subject = new SimpleField<string>();
            this.NoteText = new SimpleField<string>();
            this.RichNoteXML = new SimpleField<string>();
        }

        public Guid GUID { get; set; }

        public Guid? AuthorGUID { get; set; }

        public SimpleField<string> Author { get; private set; }

        public SimpleField<DateTime> DateOfNote { get; private set; }

        public NoteCategoryField Category { get; private set; }

        public SimpleField<string> Subject { get; private set; }

        public SimpleField<string> NoteText { get; private set; }

        public SimpleField<string> RichNoteXML { get; private set; }
    }

    /// <summary>
    /// A note's category: the NoteCategory record's GUID and its name as Value.
    /// </summary>
    [Serializable]
    public class NoteCategoryField : SimpleField<string>, IDropdownBase
    {
        public Guid Guid { get; set; }
    }
}
