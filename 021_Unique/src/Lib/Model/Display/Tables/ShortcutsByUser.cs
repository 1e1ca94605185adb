/*
 * Maps a ShortcutsByUser row, keyed by its own generated GUID, that stores one shortcut string
 * against a user GUID. A user can own any number of rows, because the key is not the user GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ShortcutsByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ShortcutsByUser : CairsDBRecord<ShortcutsByUser>
    {
        /// <summary>
        /// Assigns a random GUID through the setter, so it is marked modified right away.
        /// </summary>
        public ShortcutsByUser()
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Kept as a plain string. Nothing in this class computes a hash, so the caller supplies
        /// the finished value.
        /// </summary>
        private string _ShortcutHash;
        [Column("ShortcutHash")]
        public string ShortcutHash
        {
            get { return _ShortcutHash; }
            set { _ShortcutHash = value; MarkColumnModified("ShortcutHash"); }
        }
    }
}
