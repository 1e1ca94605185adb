/*
 * Maps a row of the AppearanceByUser table, keyed on GUID, with a UserGUID and an Appearance
 * string. Each setter records its column name through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AppearanceByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AppearanceByUser : CairsDBRecord<AppearanceByUser>
    {
        public AppearanceByUser()
        {
            // The key is generated here and not by the database (AutoIncrement = false). Assigning
            // it through the property also marks GUID as modified.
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

        private string _Appearance;
        [Column("Appearance")]
        public string Appearance
        {
            get { return _Appearance; }
            set { _Appearance = value; MarkColumnModified("Appearance"); }
        }
    }
}
