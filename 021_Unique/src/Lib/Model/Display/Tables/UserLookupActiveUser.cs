/*
 * Maps rows of UserLookupActiveUser with three columns: a GUID, an email address and a user name,
 * and each setter reports its column to MarkColumnModified. No PrimaryKey attribute and no
 * constructor are declared, so GUID stays Guid.Empty until a value is loaded or assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserLookupActiveUser")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserLookupActiveUser : CairsDBRecord<UserLookupActiveUser>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }
    }
}
