/*
 * Holds one row of the SupervisingManager table as an object mapped by NPoco: a manager name, the
 * key of the subscriber it belongs to, and four flags that turn on limits by site, organization,
 * account, and billing detail by organization. Each property keeps its value in a private backing
 * field. Every setter stores the new value first and then passes its own column name to
 * MarkColumnModified on the CairsDBRecord base. It does this even when the new value equals the
 * old one, because no comparison is made. ExplicitColumns means only properties tagged with Column
 * are read or written.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SupervisingManager")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SupervisingManager : CairsDBRecord<SupervisingManager>
    {
        /// <summary>
        /// The key is made here because the primary key is declared with AutoIncrement off, so no
        /// database value will arrive on insert. Assigning through the property rather than the
        /// field also reports GUID to MarkColumnModified on every new instance.
        /// </summary>
        public SupervisingManager()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Supervising_Manager_Name;
        [Column("Supervising_Manager_Name")]
        public string Supervising_Manager_Name
        {
            get { return _Supervising_Manager_Name; }
            set { _Supervising_Manager_Name = value; MarkColumnModified("Supervising_Manager_Name"); }
        }

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The four Limit flags are non-nullable bools, so each one reads false on a new object
        /// until it is set.
        /// </summary>
        private bool _Limit_By_Site;
        [Column("Limit_By_Site")]
        public bool Limit_By_Site
        {
            get { return _Limit_By_Site; }
            set { _Limit_By_Site = value; MarkColumnModified("Limit_By_Site"); }
        }

        private bool _Limit_By_Organization;
        [Column("Limit_By_Organization")]
        public bool Limit_By_Organization
        {
            get { return _Limit_By_Organization; }
            set { _Limit_By_Organization = value; MarkColumnModified("Limit_By_Organization"); }
        }

        private bool _Limit_By_Account;
        [Column("Limit_By_Account")]
        public bool Limit_By_Account
        {
            get { return _Limit_By_Account; }
            set { _Limit_By_Account = value; MarkColumnModified("Limit_By_Account"); }
        }

        private bool _Limit_Billing_Detail_By_Organization;
        [Column("Limit_Billing_Detail_By_Organization")]
        public bool Limit_Billing_Detail_By_Organization
        {
            get { return _Limit_Billing_Detail_By_Organization; }
            set { _Limit_Billing_Detail_By_Organization = value; MarkColumnModified("Limit_Billing_Detail_By_Organization"); }
        }
    }
}
