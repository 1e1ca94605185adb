/*
 * Maps rows of PublicOrganizationAccountView, which combine a public organization name with an
 * organization name, site and account number under a GUID. The class declares no PrimaryKey
 * attribute and no constructor, so GUID is not generated here and stays at its default until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PublicOrganizationAccountView")]
    [ExplicitColumns]
    [DisplayModel]
    public class PublicOrganizationAccountView : CairsDBRecord<PublicOrganizationAccountView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Public_Organization_Name;
        [Column("Public_Organization_Name")]
        public string Public_Organization_Name
        {
            get { return _Public_Organization_Name; }
            set { _Public_Organization_Name = value; MarkColumnModified("Public_Organization_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Site is held as text here, unlike the SiteGUID references in the profile association
        /// classes and in RMSubMain.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Account_Number is a string, so any leading zeros or separators are kept as given.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }
    }
}
