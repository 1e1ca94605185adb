/*
 * Maps each row of the AccountBalanceOfficialComplete view onto one DTOBasic object, with one
 * property per column. Each property carries two Column attributes, one read by the NPoco mapper
 * and one by the reflection utilities. Both must spell the column the same way, or the two readers
 * will see different schemas. Copy gives callers a separate instance to edit.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.AccountBalanceOfficialComplete
{
    /// <summary>
    /// ExplicitColumns tells NPoco to map only properties that carry a Column attribute, so the
    /// mapper ignores a new property that has no attribute. The view name is likewise given twice,
    /// once for each attribute set.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("AccountBalanceOfficialComplete")]
    [TableName("AccountBalanceOfficialComplete")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Column names here are written as literals rather than drawn from a SchemaDef class. A
        /// rename in the view must therefore be edited in both attributes of the affected property.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid? GUID { get; set; }

        [Unique.Lib.NPoco.Column("Account_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Lib.NPoco.Column("Due_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        public DateTime? DueDate { get; set; }

        [Unique.Lib.NPoco.Column("Days_Past_Due")]
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
        public long? DaysPastDue { get; set; }

        [Unique.Lib.NPoco.Column("Account_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        public byte? AccountType { get; set; }

        [Unique.Lib.NPoco.Column("Status")]
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        public byte? Status { get; set; }

        [Unique.Lib.NPoco.Column("Statement_Balance")]
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        public decimal? StatementBalance { get; set; }

        [Unique.Lib.NPoco.Column("Total_Pending_Payment_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Pending_Payment_Amount")]
        public decimal? TotalPendingPaymentAmount { get; set; }

        [Unique.Lib.NPoco.Column("Amount_Past_Due")]
        [Unique.Utilities.DTO.Reflection.Column("Amount_Past_Due")]
        public decimal? AmountPastDue { get; set; }

        [Unique.Lib.NPoco.Column("Balance_After_Pending_Payments")]
        [Unique.Utilities.DTO.Reflection.Column("Balance_After_Pending_Payments")]
        public decimal? BalanceAfterPendingPayments { get; set; }

        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// Unlike the other numeric columns, this one is not nullable, so a new instance holds 0
        /// until a value is read or set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Account_Standing")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Standing")]
        public Int32 AccountStanding { get; set; }

        [Unique.Lib.NPoco.Column("Days_In_Paycheckage")]
        [Unique.Utilities.DTO.Reflection.Column("Days_In_Paycheckage")]
        public int? DaysInPaycheckage { get; set; }

        [Unique.Lib.NPoco.Column("Created_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]
        public DateTime? CreatedDate { get; set; }

        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Lib.NPoco.Column("Subscriber_First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
        public string SubscriberFirstName { get; set; }

        [Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
        public string SubscriberLastName { get; set; }

        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }

        [Unique.Lib.NPoco.Column("Item_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        public byte? ItemType { get; set; }

        /// <summary>
        /// This column is read as text, separate from the numeric AccountStanding and Status
        /// columns above.
        /// </summary>
        [Unique.Lib.NPoco.Column("Current_Account_Standing")]
        [Unique.Utilities.DTO.Reflection.Column("Current_Account_Standing")]
        public string CurrentAccountStanding { get; set; }

        [Unique.Lib.NPoco.Column("Current_Status")]
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        public string CurrentStatus { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so changing the copy never changes this instance.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
