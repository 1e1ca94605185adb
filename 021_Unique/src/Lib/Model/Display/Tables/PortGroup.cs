/*
 * Maps one PortGroup row, which names a group, ties it to a switch by SwitchGUID and optionally to
 * a site. Each setter stores its value and reports its column name to the inherited
 * MarkColumnModified. The constructor sets a random key through the GUID setter, so that column is
 * flagged from the start.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PortGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PortGroup : CairsDBRecord<PortGroup>
    {
        public PortGroup()
        {
            // This assignment runs the setter, so MarkColumnModified("GUID") is called for every
            // new group.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            // SwitchGUID is not nullable, so a group always holds a switch value, whereas its site
            // link is optional.
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            // SiteGUID is Guid? here, so a group may carry no site, and assigning null still flags
            // the column as modified.
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Port_Group_Name;
        [Column("Port_Group_Name")]
        public string Port_Group_Name
        {
            get { return _Port_Group_Name; }
            set { _Port_Group_Name = value; MarkColumnModified("Port_Group_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Port_Range_Mask;
        [Column("Port_Range_Mask")]
        public string Port_Range_Mask
        {
            get { return _Port_Range_Mask; }
            // Port_Range_Mask is kept as free text, and nothing in this class parses or checks its
            // form.
            set { _Port_Range_Mask = value; MarkColumnModified("Port_Range_Mask"); }
        }
    }
}
