/*
 * Holds one row of CallPickupGroupWithSiteAndSwitch: a pickup group's name and description
 * together with its switch name, site text and the GUIDs of the group, site and switch. No primary
 * key is declared and no constructor runs, so all three GUIDs read Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickupGroupWithSiteAndSwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickupGroupWithSiteAndSwitch : CairsDBRecord<CallPickupGroupWithSiteAndSwitch>
    {
        /// <summary>
        /// Column order in this class differs from CallPickUpGroup, but columns are matched by
        /// name, so declaration order does not affect mapping.
        /// </summary>
        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _Call_Pickup_Name;
        [Column("Call_Pickup_Name")]
        public string Call_Pickup_Name
        {
            get { return _Call_Pickup_Name; }
            set { _Call_Pickup_Name = value; MarkColumnModified("Call_Pickup_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }
    

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID is non-nullable here, unlike the nullable SiteGUID on
        /// CallPickupGroupMemberDetail, so a missing site cannot be represented as null on this
        /// type.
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
}
}
