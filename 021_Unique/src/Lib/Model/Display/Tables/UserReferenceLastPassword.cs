/*
 * Maps rows of UserReferenceLastPasswords, each holding a UserReferenceGUID, a ChangeDate, and
 * Password and RandomSaltValue strings. There is no constructor, so until they are assigned an
 * unset ChangeDate is DateTime.MinValue and an unset UserReferenceGUID is Guid.Empty. Both of
 * these are part of the key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserReferenceLastPasswords")]
    [PrimaryKey("ChangeDate,UserReferenceGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserReferenceLastPassword : CairsDBRecord<UserReferenceLastPassword>
    {
        private System.Guid _UserReferenceGUID;
        [Column("UserReferenceGUID")]
        public System.Guid UserReferenceGUID
        {
            get { return _UserReferenceGUID; }
            set { _UserReferenceGUID = value; MarkColumnModified("UserReferenceGUID"); }
        }

        private System.DateTime _ChangeDate;
        [Column("ChangeDate")]
        public System.DateTime ChangeDate
        {
            get { return _ChangeDate; }
            set { _ChangeDate = value; MarkColumnModified("ChangeDate"); }
        }

        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _RandomSaltValue;
        [Column("RandomSaltValue")]
        public string RandomSaltValue
        {
            get { return _RandomSaltValue; }
            set { _RandomSaltValue = value; MarkColumnModified("RandomSaltValue"); }
        }
    }
}
