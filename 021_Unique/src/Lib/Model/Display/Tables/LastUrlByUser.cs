/*
 * Maps one LastUrlByUser row, which links a user GUID to a URL string. The GUID key is generated
 * in the constructor, and each setter marks its column modified through the base record.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LastUrlByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LastUrlByUser : CairsDBRecord<LastUrlByUser>
    {
        public LastUrlByUser()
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
        /// Url is a reference type, so it stays null until it is assigned.
        /// </summary>
        private string _Url;
        [Column("Url")]
        public string Url
        {
            get { return _Url; }
            set { _Url = value; MarkColumnModified("Url"); }
        }
    }
}
