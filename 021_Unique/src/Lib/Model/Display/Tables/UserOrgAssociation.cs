/*
 * Maps one row of UserOrgAssociation, pairing a UserGUID with an OrgGUID under its own GUID key,
 * which the constructor fills with a new Guid through the setter. Only GUID is declared as the
 * key, so this class does not stop two rows from holding the same user and organization pair.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserOrgAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserOrgAssociation : CairsDBRecord<UserOrgAssociation>
    {
        public UserOrgAssociation()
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

        private System.Guid _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }
    }
}
