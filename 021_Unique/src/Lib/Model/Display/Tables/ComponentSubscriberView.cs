/*
 * Maps rows of ComponentSubscriberView, holding a person's name parts, user name, rank, contact
 * details and the site, organization and group they belong to. It declares no PrimaryKey and has
 * no constructor, so GUID comes only from an explicit assignment. Each setter stores its value and
 * then names its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ComponentSubscriberView")]
    [ExplicitColumns]
    [DisplayModel]
    public class ComponentSubscriberView : CairsDBRecord<ComponentSubscriberView>
    {
        /// <summary>
        /// Without a PrimaryKey attribute or constructor, this GUID is not generated here. It stays
        /// at the type default until it is set.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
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
        /// Full_Name is its own column. Setting First_Name or Last_Name does not change or mark it,
        /// so the three can disagree unless a caller sets all of them.
        /// </summary>
        private string _Full_Name;
        [Column("Full_Name")]
        public string Full_Name
        {
            get { return _Full_Name; }
            set { _Full_Name = value; MarkColumnModified("Full_Name"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        /// <summary>
        /// SiteGUID is non-nullable but OrganizationGUID is nullable, so a row always has some site
        /// value but may have no organization.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Site_Name and Organization_Name are plain strings stored next to their Guids. Nothing
        /// here keeps a name in step with its Guid.
        /// </summary>
        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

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
        /// Telephone_Control_Officer_Group is text, and TCOGuid below is a separate nullable Guid.
        /// Neither setter touches the other.
        /// </summary>
        private string _Telephone_Control_Officer_Group;
        [Column("Telephone_Control_Officer_Group")]
        public string Telephone_Control_Officer_Group
        {
            get { return _Telephone_Control_Officer_Group; }
            set { _Telephone_Control_Officer_Group = value; MarkColumnModified("Telephone_Control_Officer_Group"); }
        }

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }
    }
}
