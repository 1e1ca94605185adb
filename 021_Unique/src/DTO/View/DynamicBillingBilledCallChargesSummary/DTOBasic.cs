/*
 * Maps a row of the DynamicBillingBilledCallChargesSummary view onto DTOBasic, and the empty Query
 * subclass binds that type to the shared query base. Unlike the directory number DTOs, it
 * implements only IDTOBase and has no GUID property. It therefore cannot be passed where GUIDField
 * is required. Each column name appears in both Column attributes of its property and must be
 * changed in both.
 */
namespace Unique.DTO.View.DynamicBillingBilledCallChargesSummary
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.DTO.View.DynamicBillingBilledCallChargesSummary;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    [Serializable()]
    [TableOrView("DynamicBillingBilledCallChargesSummary")]
    [TableName("DynamicBillingBilledCallChargesSummary")]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// The billing period dates and BillingPeriodGUID are non-nullable, so they always hold a
        /// value; a new instance starts with DateTime.MinValue and Guid.Empty.
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Period_Start_Date")]
        [Utilities.DTO.Reflection.Column("Billing_Period_Start_Date")]
        public System.DateTime BillingPeriodStartDate { get; set; }

        [Unique.Lib.NPoco.Column("Billing_Period_End_Date")]
        [Utilities.DTO.Reflection.Column("Billing_Period_End_Date")]
        public System.DateTime BillingPeriodEndDate { get; set; }

        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Utilities.DTO.Reflection.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Lib.NPoco.Column("Commercial_Number")]
        [Utilities.DTO.Reflection.Column("Commercial_Number")]
        public string CommercialNumber { get; set; }

        /// <summary>
        /// The cost properties use decimal, which keeps amounts such as 0.10 exact where double
        /// would round them. A null cost means the row holds no value, which is not the same as 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Cost")]
        [Utilities.DTO.Reflection.Column("Total_Cost")]
        public decimal? TotalCost { get; set; }

        [Unique.Lib.NPoco.Column("Foreign_Currency_Total_Cost")]
        [Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Cost")]
        public decimal? ForeignCurrencyTotalCost { get; set; }

        [Unique.Lib.NPoco.Column("Total_Records")]
        [Utilities.DTO.Reflection.Column("Total_Records")]
        public int? TotalRecords { get; set; }

        [Unique.Lib.NPoco.Column("Site")]
        [Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        [Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Lib.NPoco.Column("BillingPeriodGUID")]
        [Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
        public Guid BillingPeriodGUID { get; set; }

        [Unique.Lib.NPoco.Column("RebilledBillingPeriodGUID")]
        [Utilities.DTO.Reflection.Column("RebilledBillingPeriodGUID")]
        public Guid? RebilledBillingPeriodGUID { get; set; }

        /// <summary>
        /// A shallow copy is enough here: every property is a value type, a nullable value type or
        /// an immutable string, so the copy shares nothing that can change.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
