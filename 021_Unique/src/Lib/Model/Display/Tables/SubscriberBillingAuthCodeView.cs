/*
 * Maps rows of SubscriberBillingAuthCodeView into objects that pair a subscriber's GUID, names and
 * user name with one authorization code and that code's GUID. Every property setter stores its
 * value and then calls MarkColumnModified with the same string its Column attribute gives.
 * ExplicitColumns limits mapping to those attributed properties.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberBillingAuthCodeView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberBillingAuthCodeView : CairsDBRecord<SubscriberBillingAuthCodeView>
    {
        /// <summary>
        /// No PrimaryKey attribute and no constructor here, so GUID and AuthCodeGUID stay
        /// Guid.Empty on an instance built in code until the caller sets them.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Kept as a plain string; nothing in this class checks its format or length.
        /// </summary>
        private string _Authorization_Code;
        [Column("Authorization_Code")]
        public string Authorization_Code
        {
            get { return _Authorization_Code; }
            set { _Authorization_Code = value; MarkColumnModified("Authorization_Code"); }
        }

        private System.Guid _AuthCodeGUID;
        [Column("AuthCodeGUID")]
        public System.Guid AuthCodeGUID
        {
            get { return _AuthCodeGUID; }
            set { _AuthCodeGUID = value; MarkColumnModified("AuthCodeGUID"); }
        }
    }
}
