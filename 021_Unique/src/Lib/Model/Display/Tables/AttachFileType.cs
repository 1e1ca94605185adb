using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AttachFileType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AttachFileType : CairsDBRecord<AttachFileType>
    {
        /// <summary>
        /// Creates a random GUID through the setter, which also marks the GUID column as modified.
        /// </summary>
        public AttachFileType()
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
        /// Stored as plain text, with no normalising of case or a leading dot.
        /// </summary>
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
    }
}
