/*
 * Maps a NoteCategory row keyed by GUID, holding a name, a schema key and an HTML note template.
 * The key is declared with AutoIncrement off, so the database is not expected to create it. The
 * constructor fills it with Guid.NewGuid() through the setter, which also marks GUID as modified
 * on every new instance.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NoteCategory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NoteCategory : CairsDBRecord<NoteCategory>
    {
        public NoteCategory()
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

        private string _CategoryName;
        [Column("CategoryName")]
        public string CategoryName
        {
            get { return _CategoryName; }
            set { _CategoryName = value; MarkColumnModified("CategoryName"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        /// <summary>
        /// NoteTemplateHTML is stored as given, and the setter neither checks nor encodes the
        /// markup.
        /// </summary>
        private string _NoteTemplateHTML;
        [Column("NoteTemplateHTML")]
        public string NoteTemplateHTML
        {
            get { return _NoteTemplateHTML; }
            set { _NoteTemplateHTML = value; MarkColumnModified("NoteTemplateHTML"); }
        }
    }
}
