/*
 * Maps a DirectoryAlternateName row, which attaches one Alternate_Name text to a DirectoryMainGUID
 * under the row's own GUID, generated in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryAlternateName")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryAlternateName : CairsDBRecord<DirectoryAlternateName>
    {
        public DirectoryAlternateName()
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
        /// This is not nullable, so the object always holds some main GUID value, which is
        /// Guid.Empty if left unset. It is not part of the declared key.
        /// </summary>
        private System.Guid _DirectoryMainGUID;
        [Column("DirectoryMainGUID")]
        public System.Guid DirectoryMainGUID
        {
            get { return _DirectoryMainGUID; }
            set { _DirectoryMainGUID = value; MarkColumnModified("DirectoryMainGUID"); }
        }

        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }
    }
}
