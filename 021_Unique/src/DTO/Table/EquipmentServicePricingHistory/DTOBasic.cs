/*
 * Represents one row of Equipment_Service_Pricing_History. Each row is a cost entry with a
 * one-time and a recurring decimal amount, a start date, an optional end date, a contract
 * identifier and five free-text fields. Every property is bound to its column through both the
 * reflection and the NPoco-style attributes. The cost dates also serve as the generic range start
 * and end through explicit IDateRange members, and Copy returns a shallow copy.
 */
using System;

using Unique.CoreBase.DateRange;
using Unique.CoreBase.DTO;
using Unique.DTO.Table;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.EquipmentServicePricingHistory
{
    /// <summary>
    /// Because of ExplicitColumns, a property added here reaches the table only if it also gets an
    /// NPoco Column attribute.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDateRange<DTOBasic>, IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillableCostGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillableCostGUID)]
        public Guid BillableCostGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOneTimeCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOneTimeCost)]
        public decimal OneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecurringCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRecurringCost)]
        public decimal RecurringCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCostStartDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCostStartDate)]
        public DateTime CostStartDate { get; set; }

        /// <summary>
        /// Null marks an entry without an end date, and the same null is what IDateRange.EndDate
        /// returns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCostEndDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCostEndDate)]
        public DateTime? CostEndDate { get; set; }

        /// <summary>
        /// Kept as a string, so Compare matches it by content and treats a null as different from
        /// an empty value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEquipmentServiceContractID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentServiceContractID)]
        public string EquipmentServiceContractID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPricingHistoryMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPricingHistoryMisc1)]
        public string PricingHistoryMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPricingHistoryMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPricingHistoryMisc2)]
        public string PricingHistoryMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPricingHistoryMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPricingHistoryMisc3)]
        public string PricingHistoryMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPricingHistoryMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPricingHistoryMisc4)]
        public string PricingHistoryMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPricingHistoryMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPricingHistoryMisc5)]
        public string PricingHistoryMisc5 { get; set; }

        /// <summary>
        /// The shallow copy shares the string fields, which cannot affect the original because .NET
        /// strings cannot be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }

        /// <summary>
        /// Range code reads and writes CostEndDate here, so changing the range end also changes the
        /// stored cost end date.
        /// </summary>
        DateTime? IDateRange.EndDate
        {
            get
            {
                return CostEndDate;
            }
            set
            {
                CostEndDate = value;
            }
        }

        /// <summary>
        /// Moving the range start through IDateRange overwrites CostStartDate itself.
        /// </summary>
        DateTime IDateRange.StartDate
        {
            get
            {
                return CostStartDate;
            }
            set
            {
                CostStartDate = value;
            }
        }
    }
}
