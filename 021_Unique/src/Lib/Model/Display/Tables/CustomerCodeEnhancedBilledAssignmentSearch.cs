/*
 * Holds one row of the CustomerCodeEnhancedBilledAssignmentSearch source. Each row links a billed
 * item, with its number or name, type and delete date, to a customer code, a billing window and
 * five configurable miscellaneous text columns. Each setter stores into its private field and then
 * calls the inherited MarkColumnModified with the string used in that property's Column attribute.
 * With ExplicitColumns, only Column-marked properties are mapped, and this class declares no
 * PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeEnhancedBilledAssignmentSearch")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeEnhancedBilledAssignmentSearch : CairsDBRecord<CustomerCodeEnhancedBilledAssignmentSearch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// A nullable byte, so stored values range from 0 to 255 and null marks an absent type;
        /// this class does not interpret the number.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Null means no delete date is recorded for the item; any date value is passed through
        /// unchanged.
        /// </summary>
        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        /// <summary>
        /// Nullable, so a row can carry Customer_Code text with no code identifier; this class does
        /// not keep the two columns consistent.
        /// </summary>
        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Both billing dates are nullable and are stored without any check that the start comes
        /// before the end.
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
        /// The five miscellaneous columns are separate string properties rather than a collection,
        /// so readers must name each one. Adding a sixth would mean another field, property, Column
        /// attribute and matching setter call.
        /// </summary>
        private string _Configured_Customer_Code_Miscellaneous_1;
        [Column("Configured_Customer_Code_Miscellaneous_1")]
        public string Configured_Customer_Code_Miscellaneous_1
        {
            get { return _Configured_Customer_Code_Miscellaneous_1; }
            // The name passed to MarkColumnModified is written out by hand in every setter, so
            // renaming a column means changing both this string and the Column attribute.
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
