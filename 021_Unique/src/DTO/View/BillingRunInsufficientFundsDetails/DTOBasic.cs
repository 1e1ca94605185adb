/*
 * Maps one row of the BillingRunInsufficientFundsDetails view to a serializable object. Each
 * property carries two Column attributes, one read by Unique.Lib.NPoco and one by the reflection
 * helpers, and both must name the same column. Besides IDTOBase, the class implements GUIDField,
 * which the views here that lack a GUID column do not.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunInsufficientFundsDetails
{
    ///<summary>
    ///Inherited Class from IDTOBase
    ///</summary>
    [Serializable]
    [TableOrView("BillingRunInsufficientFundsDetails")]
    [Unique.Lib.NPoco.TableName("BillingRunInsufficientFundsDetails")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase , GUIDField
    {
        #region Properties

        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID
        {
            get; set;
        }

        /// <summary>
        /// CustomerCodeGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        public Guid CustomerCodeGUID
        {
            get; set;
        }

        /// <summary>
        /// Customer_Code
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public String CustomerCode
        {
            // String is the same type as string, so this spelling has no effect on mapping.
            get; set;
        }

        /// <summary>
        /// Insufficient_Funds
        /// </summary>
        [Unique.Lib.NPoco.Column("Insufficient_Funds")]
        [Unique.Utilities.DTO.Reflection.Column("Insufficient_Funds")]
        public Decimal InsufficientFunds
        {
            // This property is a non-nullable Decimal and the two billing dates below are
            // non-nullable DateTime, so none of the three can represent a null column value. A
            // fresh instance holds zero and DateTime.MinValue until they are assigned.
            get; set;
        }

        /// <summary>
        /// BillingPeriodGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingPeriodGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
        public Guid BillingPeriodGUID
        {
            get; set;
        }

        /// <summary>
        /// Billing_Start_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public DateTime BillingStartDate
        {
            get; set;
        }

        /// <summary>
        /// Billing_End_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public DateTime BillingEndDate
        {
            get; set;
        }

        #endregion Properties

        #region Methods

        public DTOBasic Copy()
        {
            // This is a shallow copy made by MemberwiseClone. Since every property is a value type
            // or a string, edits to the copy leave the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Methods
    }
}
