/*
 * Maps each row of the menu-list view to a serializable object with a non-nullable GUID, two dates
 * and a fiscal-year name, and lets callers copy that object.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.View.BillingPeriodMenuListView
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("BillingPeriodMenuListView")]
    [TableName("BillingPeriodMenuListView")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public System.DateTime BillingStartDate { get; set; }
        [Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public System.DateTime BillingEndDate { get; set; }
        [Column("Fiscal_Year_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        public string FiscalYearName { get; set; }
        #endregion
        /// <summary>
        /// MemberwiseClone gives a shallow copy; every property is a value type or a string, so the
        /// copy shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
