/*
 * Holds one row of CallPickupGroupMemberDetail, combining a pickup group's name and description
 * with a member's directory number, port, CPU_Options, site and switch names, and the matching
 * GUIDs. Every property setter stores the value and then passes the column name, identical to its
 * Column attribute, to MarkColumnModified from CairsDBRecord. No key is declared, and no
 * constructor assigns GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickupGroupMemberDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickupGroupMemberDetail : CairsDBRecord<CallPickupGroupMemberDetail>
    {
        private string _Call_Pickup_Name;
        [Column("Call_Pickup_Name")]
        public string Call_Pickup_Name
        {
            get { return _Call_Pickup_Name; }
            set { _Call_Pickup_Name = value; MarkColumnModified("Call_Pickup_Name"); }
        }

        private string _Call_Pickup_Description;
        [Column("Call_Pickup_Description")]
        public string Call_Pickup_Description
        {
            get { return _Call_Pickup_Description; }
            set { _Call_Pickup_Description = value; MarkColumnModified("Call_Pickup_Description"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Port_Name and Directory_Number are strings with no format enforced by this class.
        /// </summary>
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }

        /// <summary>
        /// Site and Switch_Name are text columns alongside SiteGUID and SwitchGUID; nothing here
        /// keeps the names and GUIDs consistent with each other.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }
    

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Button_Number is nullable here, so a row without one keeps null rather than 0;
        /// CallPickUpGroupMemberView declares the same column as a plain byte.
        /// </summary>
        private System.Nullable<byte> _Button_Number;
        [Column("Button_Number")]
        public System.Nullable<byte> Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// SiteGUID may be null, while SwitchGUID below is non-nullable, so a missing switch reads
        /// as Guid.Empty, not null.
        /// </summary>
        private System.Nullable<System.Guid> _SiteGUID;
        [Column("SiteGUID")]
        public System.Nullable<System.Guid> SiteGUID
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
