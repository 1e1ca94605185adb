/*
 * Maps OfficeHuntGroup rows: a named group tied to one site and one switch, with a description.
 * The constructor assigns a new GUID key through the setter, so a new instance has that column
 * marked modified. OfficeHuntGroupMember carries an OfficeHuntGroupGUID column of the same Guid
 * type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OfficeHuntGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OfficeHuntGroup : CairsDBRecord<OfficeHuntGroup>
    {
        public OfficeHuntGroup()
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
        /// SiteGUID and SwitchGUID are both non-nullable, so every group row holds a value for
        /// each.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Office_Hunt_Name;
        [Column("Office_Hunt_Name")]
        public string Office_Hunt_Name
        {
            get { return _Office_Hunt_Name; }
            set { _Office_Hunt_Name = value; MarkColumnModified("Office_Hunt_Name"); }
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
