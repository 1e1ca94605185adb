/*
 * Maps a UserSettingsFavorites row that holds an optional UserGUID and two byte codes, View_Style
 * and Arrangement_Method. The row sits under a GUID key that the constructor fills with a new
 * Guid. Each setter stores the value and calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserSettingsFavorites")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserSettingsFavorite : CairsDBRecord<UserSettingsFavorite>
    {
        public UserSettingsFavorite()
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
        /// UserGUID is nullable, so a row may carry no user at all, and null is distinct from
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Both codes are bytes limited to 0 to 255 that read 0 when unset, and their meanings are
        /// not defined in this class.
        /// </summary>
        private byte _View_Style;
        [Column("View_Style")]
        public byte View_Style
        {
            get { return _View_Style; }
            set { _View_Style = value; MarkColumnModified("View_Style"); }
        }

        private byte _Arrangement_Method;
        [Column("Arrangement_Method")]
        public byte Arrangement_Method
        {
            get { return _Arrangement_Method; }
            set { _Arrangement_Method = value; MarkColumnModified("Arrangement_Method"); }
        }
    }
}
