/*
 * Maps the AuthorizedApp table, keyed by GUID, to a name and an Authorized flag. The constructor
 * creates the key, and the setters report changes through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AuthorizedApp")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizedApp : CairsDBRecord<AuthorizedApp>
    {
        public AuthorizedApp()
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

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        /// <summary>
        /// A non-nullable bool, so a new instance starts as false until set.
        /// </summary>
        private bool _Authorized;
        [Column("Authorized")]
        public bool Authorized
        {
            get { return _Authorized; }
            set { _Authorized = value; MarkColumnModified("Authorized"); }
        }
    }
}
