/*
 * Maps one row of the BillingRunCustomerCodeEmailStatus view to a serializable object. Each column
 * is named twice, once for Unique.Lib.NPoco and once for the reflection helpers, so the two
 * spellings must stay identical. The row has no GUID column, and the class implements only
 * IDTOBase.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunCustomerCodeEmailStatus
{
    ///<summary>
    ///Inherited Class from IDTOBase
    ///</summary>
    [Serializable]
    [TableOrView("BillingRunCustomerCodeEmailStatus")]
    [Unique.Lib.NPoco.TableName("BillingRunCustomerCodeEmailStatus")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase 
    {
        #region Properties

        /// <summary>
        /// BillingRunGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        public Guid BillingRunGUID
        {
            get; set;
        }

        /// <summary>
        /// Customer_Code
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public string CustomerCode
        {
            get; set;
        }

        /// <summary>
        /// Activity_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Activity_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
        public DateTime? ActivityDate
        {
            // This is the only nullable value type here, whereas BillingRunGUID is a plain Guid
            // that has no null state.
            get; set;
        }

        /// <summary>
        /// Log_Message
        /// </summary>
        [Unique.Lib.NPoco.Column("Log_Message")]
        [Unique.Utilities.DTO.Reflection.Column("Log_Message")]
        public string LogMessage
        {
            get; set;
        }

        #endregion Properties

        #region Methods

        public DTOBasic Copy()
        {
            // MemberwiseClone gives a shallow copy, which is enough here because every property is
            // a value type or an immutable string.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Methods
    }
}
