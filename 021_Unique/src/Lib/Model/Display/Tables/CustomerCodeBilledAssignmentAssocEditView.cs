/*
 * Maps a row of CustomerCodeBilledAssignmentAssocEditView. It carries the same site, subscriber,
 * organization, customer-code, billed-assignment, billing-date and five configuration columns as
 * CustomerCodeBilledAssignmentAssoc, adds Item_Number_or_Name and Item_Type, and has no
 * ChargeType. It declares no PrimaryKey and no constructor, so GUID is not generated here and
 * holds whatever a caller or reader assigns. Each setter stores its value and reports the column
 * name through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Neither this class nor CustomerCodeBilledAssignmentAssoc converts to the other. Values with
    /// shared names must be copied property by property, and each copy marks that column modified
    /// on the target.
    /// </summary>
    [Serializable]
    [TableName("CustomerCodeBilledAssignmentAssocEditView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeBilledAssignmentAssocEditView : CairsDBRecord<CustomerCodeBilledAssignmentAssocEditView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Item_Number_or_Name and Item_Type are the columns this class has beyond the association
        /// table. Item_Type is a nullable byte, so null is distinct from 0, and any value from 0 to
        /// 255 is accepted.
        /// </summary>
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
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

        /// <summary>
        /// As in the association class, CustomerCodeGUID and BilledAssignmentGUID are non-nullable
        /// here, while the site, subscriber and organization keys are nullable.
        /// </summary>
        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        /// <summary>
        /// The billing range uses nullable DateTime at both ends, and the setters check no order,
        /// so a start later than the end passes through unchanged.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// The same literal appears in Column and in MarkColumnModified for each property, so
        /// renaming a column means changing both strings together.
        /// </summary>
        private string _Configured_Customer_Code_Miscellaneous_1;
        [Column("Configured_Customer_Code_Miscellaneous_1")]
        public string Configured_Customer_Code_Miscellaneous_1
        {
            get { return _Configured_Customer_Code_Miscellaneous_1; }
            set { _Configured_Customer_Code_Miscellaneous_1 = value; MarkColumnModified("Configured_Customer_Code_Miscellaneous_1"); }
        }

        private string _Configured_Customer_Code_Miscellaneous_2;
        [Column("Configured_Customer_Code_Miscellaneous_2")]
        public string Configured_Customer_Code_Miscellaneous_2
        {
            get { return _Configured_Customer_Code_Miscellaneous_2; }
            set { _Configured_Customer_Code_Miscellaneous_2 = value; MarkColumnModified("Configured_Customer_Code_Miscellaneous_2"); }
        }

        private string _Configured_Customer_Code_Miscellaneous_3;
        [Column("Configured_Customer_Code_Miscellaneous_3")]
        public string Configured_Customer_Code_Miscellaneous_3
        {
            get { return _Configured_Customer_Code_Miscellaneous_3; }
            set { _Configured_Customer_Code_Miscellaneous_3 = value; MarkColumnModified("Configured_Customer_Code_Miscellaneous_3"); }
        }

        private string _Configured_Customer_Code_Miscellaneous_4;
        [Column("Configured_Customer_Code_Miscellaneous_4")]
        public string Configured_Customer_Code_Miscellaneous_4
        {
            get { return _Configured_Customer_Code_Miscellaneous_4; }
            set { _Configured_Customer_Code_Miscellaneous_4 = value; MarkColumnModified("Configured_Customer_Code_Miscellaneous_4"); }
        }

        private string _Configured_Customer_Code_Miscellaneous_5;
        [Column("Configured_Customer_Code_Miscellaneous_5")]
        public string Configured_Customer_Code_Miscellaneous_5
        {
            get { return _Configured_Customer_Code_Miscellaneous_5; }
            set { _Configured_Customer_Code_Miscellaneous_5 = value; MarkColumnModified("Configured_Customer_Code_Miscellaneous_5"); }
        }
    }
}
