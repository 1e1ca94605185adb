/*
 * Holds one row of the BilledAssnGeneralDropUnofficial table for NPoco, with the same 21 columns
 * and types as BilledAssnGeneralDrop and BilledAssnGeneralDropOfficial. Only the TableName
 * attribute distinguishes it. No primary key or constructor is declared, so each property begins
 * at its type's default. Every setter writes its private field and then reports its column name
 * through MarkColumnModified, so the literal there must match the Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable covers the private backing fields, so their names form part of the serialized
    /// layout. ExplicitColumns keeps NPoco from mapping any property that lacks a Column attribute.
    /// </summary>
    [Serializable]
    [TableName("BilledAssnGeneralDropUnofficial")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssnGeneralDropUnofficial : CairsDBRecord<BilledAssnGeneralDropUnofficial>
    {
        /// <summary>
        /// BillingAccountGUID is the only non-nullable Guid here, and it reads Guid.Empty on a
        /// fresh instance.
        /// </summary>
        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// SiteGUID, OrganizationGUID and SubscriberGUID accept null, matching NULL values in their
        /// columns.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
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

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The three text columns start null and take whatever string a load or caller supplies.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Subscriber_Name;
        [Column("Subscriber_Name")]
        public string Subscriber_Name
        {
            get { return _Subscriber_Name; }
            set { _Subscriber_Name = value; MarkColumnModified("Subscriber_Name"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        /// <summary>
        /// The charge flags are non-nullable bools that start false on a new instance.
        /// </summary>
        private bool _Allow_Call_Charges;
        [Column("Allow_Call_Charges")]
        public bool Allow_Call_Charges
        {
            get { return _Allow_Call_Charges; }
            set { _Allow_Call_Charges = value; MarkColumnModified("Allow_Call_Charges"); }
        }

        private bool _Allow_One_Time_Charges;
        [Column("Allow_One_Time_Charges")]
        public bool Allow_One_Time_Charges
        {
            get { return _Allow_One_Time_Charges; }
            set { _Allow_One_Time_Charges = value; MarkColumnModified("Allow_One_Time_Charges"); }
        }

        private bool _Allow_Recurring_Charges;
        [Column("Allow_Recurring_Charges")]
        public bool Allow_Recurring_Charges
        {
            get { return _Allow_Recurring_Charges; }
            set { _Allow_Recurring_Charges = value; MarkColumnModified("Allow_Recurring_Charges"); }
        }

        /// <summary>
        /// Official is a byte with a range of 0 to 255 and a starting value of 0.
        /// </summary>
        private byte _Official;
        [Column("Official")]
        public byte Official
        {
            get { return _Official; }
            set { _Official = value; MarkColumnModified("Official"); }
        }

        /// <summary>
        /// The ten Acct_Misc columns share one pattern; each setter marks just its own column
        /// modified.
        /// </summary>
        private string _Acct_Misc_01;
        [Column("Acct_Misc_01")]
        public string Acct_Misc_01
        {
            get { return _Acct_Misc_01; }
            set { _Acct_Misc_01 = value; MarkColumnModified("Acct_Misc_01"); }
        }

        private string _Acct_Misc_02;
        [Column("Acct_Misc_02")]
        public string Acct_Misc_02
        {
            get { return _Acct_Misc_02; }
            set { _Acct_Misc_02 = value; MarkColumnModified("Acct_Misc_02"); }
        }

        private string _Acct_Misc_03;
        [Column("Acct_Misc_03")]
        public string Acct_Misc_03
        {
            get { return _Acct_Misc_03; }
            set { _Acct_Misc_03 = value; MarkColumnModified("Acct_Misc_03"); }
        }

        private string _Acct_Misc_04;
        [Column("Acct_Misc_04")]
        public string Acct_Misc_04
        {
            get { return _Acct_Misc_04; }
            set { _Acct_Misc_04 = value; MarkColumnModified("Acct_Misc_04"); }
        }

        private string _Acct_Misc_05;
        [Column("Acct_Misc_05")]
        public string Acct_Misc_05
        {
            get { return _Acct_Misc_05; }
            set { _Acct_Misc_05 = value; MarkColumnModified("Acct_Misc_05"); }
        }

        private string _Acct_Misc_06;
        [Column("Acct_Misc_06")]
        public string Acct_Misc_06
        {
            get { return _Acct_Misc_06; }
            set { _Acct_Misc_06 = value; MarkColumnModified("Acct_Misc_06"); }
        }

        private string _Acct_Misc_07;
        [Column("Acct_Misc_07")]
        public string Acct_Misc_07
        {
            get { return _Acct_Misc_07; }
            set { _Acct_Misc_07 = value; MarkColumnModified("Acct_Misc_07"); }
        }

        private string _Acct_Misc_08;
        [Column("Acct_Misc_08")]
        public string Acct_Misc_08
        {
            get { return _Acct_Misc_08; }
            set { _Acct_Misc_08 = value; MarkColumnModified("Acct_Misc_08"); }
        }

        private string _Acct_Misc_09;
        [Column("Acct_Misc_09")]
        public string Acct_Misc_09
        {
            get { return _Acct_Misc_09; }
            set { _Acct_Misc_09 = value; MarkColumnModified("Acct_Misc_09"); }
        }

        /// <summary>
        /// No equality check guards this setter, so repeated assignment of the same value marks the
        /// column modified again.
        /// </summary>
        private string _Acct_Misc_10;
        [Column("Acct_Misc_10")]
        public string Acct_Misc_10
        {
            get { return _Acct_Misc_10; }
            set { _Acct_Misc_10 = value; MarkColumnModified("Acct_Misc_10"); }
        }
    }
}
