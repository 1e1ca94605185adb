/*
 * Maps a row of the HelpFiles table, a plural name set by TableName rather than taken from the
 * class name. Each row holds a stored file's name, type, extension, description, content bytes and
 * two display numbers. A record points to its help category through a non-nullable
 * HelpCategoryGUID, and the constructor generates a fresh GUID key through the setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("HelpFiles")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class HelpFile : CairsDBRecord<HelpFile>
    {
        public HelpFile()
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
        /// Not nullable, unlike the Hardware references, so a record always holds some category
        /// value. The constructor does not set it, so it keeps the default until assigned.
        /// </summary>
        private System.Guid _HelpCategoryGUID;
        [Column("HelpCategoryGUID")]
        public System.Guid HelpCategoryGUID
        {
            get { return _HelpCategoryGUID; }
            set { _HelpCategoryGUID = value; MarkColumnModified("HelpCategoryGUID"); }
        }

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        private string _NameType;
        [Column("NameType")]
        public string NameType
        {
            get { return _NameType; }
            set { _NameType = value; MarkColumnModified("NameType"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// The setter keeps the caller's array reference, so changing that array's bytes afterwards
        /// alters FileData without another MarkColumnModified call. Null is accepted.
        /// </summary>
        private byte[] _FileData;
        [Column("FileData")]
        public byte[] FileData
        {
            get { return _FileData; }
            set { _FileData = value; MarkColumnModified("FileData"); }
        }

        /// <summary>
        /// SortOrder and NoteHeight are nullable integers; this class neither orders records nor
        /// sizes anything by them.
        /// </summary>
        private int? _SortOrder;
        [Column("SortOrder")]
        public int? SortOrder
        {
            get { return _SortOrder; }
            set { _SortOrder = value; MarkColumnModified("SortOrder"); }
        }

        private int? _NoteHeight;
        [Column("NoteHeight")]
        public int? NoteHeight
        {
            get { return _NoteHeight; }
            set { _NoteHeight = value; MarkColumnModified("NoteHeight"); }
        }
    }
}
