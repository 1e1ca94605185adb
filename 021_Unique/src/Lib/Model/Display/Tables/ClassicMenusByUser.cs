/*
 * Maps a row of ClassicMenusByUser: a GUID key created on construction, a non-nullable UserGUID
 * and a nullable ShowClassic flag. Each setter stores its value and then marks its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ClassicMenusByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ClassicMenusByUser : CairsDBRecord<ClassicMenusByUser>
    {
        public ClassicMenusByUser()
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
        /// bool? gives three states (true, false and null), and the setter passes null through
        /// unchanged. Callers that read .Value without checking HasValue will throw when it is
        /// null.
        /// </summary>
        private bool? _ShowClassic;
        [Column("ShowClassic")]
        public bool? ShowClassic
        {
            get { return _ShowClassic; }
            set { _ShowClassic = value; MarkColumnModified("ShowClassic"); }
        }
    }
}
