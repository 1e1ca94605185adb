/*
 * Maps rows of RMSubMain, which combine a resource manager name with a subscriber GUID, last and
 * first names, an email address, a phone number and a site. The class has no PrimaryKey attribute
 * and no constructor, so it generates no key and GUID stays at its default until something assigns
 * it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RMSubMain")]
    [ExplicitColumns]
    [DisplayModel]
    public class RMSubMain : CairsDBRecord<RMSubMain>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Resource_Manager is held as text here, while RMSubscriber links to it by the RMGuid
        /// GUID.
        /// </summary>
        private string _Resource_Manager;
        [Column("Resource_Manager")]
        public string Resource_Manager
        {
            get { return _Resource_Manager; }
            set { _Resource_Manager = value; MarkColumnModified("Resource_Manager"); }
        }

        /// <summary>
        /// SubscriberGUID is nullable, so an instance can carry names and contact details with no
        /// subscriber reference. By contrast, SubscriberGUID in RMSubscriber is never null.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        /// <summary>
        /// Email and phone values are plain strings, and this class applies no format check to
        /// them.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// SiteGUID is also nullable and sits beside the text Site column; nothing in this class
        /// keeps the two in step.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }
    }
}
