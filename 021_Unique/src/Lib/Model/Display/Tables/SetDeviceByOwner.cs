/*
 * Maps SetDeviceByOwner rows that pair a directory number and port name with set type and template
 * name strings, a required SiteGUID, and optional SubscriberGUID, OrganizationGUID, TCOGuid and
 * SwitchGUID values. No PrimaryKey attribute or constructor is declared, so GUID holds only what
 * is assigned to it. Each setter stores its value and then reports the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetDeviceByOwner")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetDeviceByOwner : CairsDBRecord<SetDeviceByOwner>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        /// <summary>
        /// Set_Type_Name and Set_Template are strings here, whereas SetMain holds SetTypeGUID and
        /// SetTemplateGUID as nullable GUIDs, so moving data between the two classes needs a
        /// lookup, not a copy.
        /// </summary>
        private string _Set_Template;
        [Column("Set_Template")]
        public string Set_Template
        {
            get { return _Set_Template; }
            set { _Set_Template = value; MarkColumnModified("Set_Template"); }
        }

        /// <summary>
        /// SiteGUID is the only non-nullable reference GUID in the class; the GUIDs after it are
        /// nullable, so any of them can be absent while SiteGUID always holds some value.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
