/*
 * Maps a row of FavoriteMenusByUser, linking a UserGUID to a MenuKey string under a generated GUID
 * key. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FavoriteMenusByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FavoriteMenusByUser : CairsDBRecord<FavoriteMenusByUser>
    {
        /// <summary>
        /// Generated here because the key is not auto-incremented.
        /// </summary>
        public FavoriteMenusByUser()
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
        /// The key is the generated GUID alone, so nothing in this class stops two rows from
        /// holding the same UserGUID and MenuKey.
        /// </summary>
        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }
    }
}
