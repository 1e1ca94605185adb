/*
 * Maps a row of the DynamicBillingBilledCallsSummary view to a DTOBasic object, and declares Query
 * as a CommonQuery bound to that type.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Poco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DynamicBillingBilledCallsSummary
{
    /// <summary>
    /// The view name appears twice: once for the unaliased TableOrView and Column attributes and
    /// once for the Poco ones. Each property carries both, and the two names must stay the same.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicBillingBilledCallsSummary")]
    [Poco.TableName("DynamicBillingBilledCallsSummary")]
    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column("BillingAccountGUID")]
        [Poco.Column("BillingAccountGUID")] public Guid? BillingAccountGUID { get; set; }

        [Column("Extension")]
        [Poco.Column("Extension")] public string Extension { get; set; }

        [Column("SiteGUID")]
        [Poco.Column("SiteGUID")] public Guid? SiteGUID { get; set; }

        [Column("Site")]
        [Poco.Column("Site")] public string Site { get; set; }

        [Column("Total_Calls")]
        [Poco.Column("Total_Calls")] public int? TotalCalls { get; set; }

        [Column("Total_Cost")]
        [Poco.Column("Total_Cost")] public decimal? TotalCost { get; set; }

        [Column("Billed_Fiscal_Year")]
        [Poco.Column("Billed_Fiscal_Year")] public string BilledFiscalYear { get; set; }

        /// <summary>
        /// Unlike the nullable fields above, the two billing dates are plain DateTime and hold
        /// DateTime.MinValue until they are assigned.
        /// </summary>
        [Column("Billing_Start_Date")]
        [Poco.Column("Billing_Start_Date")] public DateTime BillingStartDate { get; set; }

        [Column("Billing_End_Date")]
        [Poco.Column("Billing_End_Date")] public DateTime BillingEndDate { get; set; }

        [Column("Is_Transferred")]
        [Poco.Column("Is_Transferred")] public string IsTransferred { get; set; }

        /// <summary>
        /// MemberwiseClone copies every property. All of them are value types, nullable value types
        /// or immutable strings, so the copy shares nothing that can be changed through the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {

    }
}
