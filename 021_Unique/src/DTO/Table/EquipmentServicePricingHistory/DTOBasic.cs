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
    /// Pricing row for one billable cost over a date span. The explicit IDateRange members map
    /// StartDate and EndDate onto CostStartDate and CostEndDate, so generic date-range code reads
    /// and writes the cost columns directly.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDateRange<DTOBasic>, IDTOBase, GUIDField
    {
        [PrimaryKeyAttribute()]
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [ColumnAttribute(SchemaDef.FdBillableCostGUID)]
        [Column(SchemaDef.FdBillableCostGUID)]
        public Guid BillableCostGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdOneTimeCost)]
        [Column(SchemaDef.FdOneTimeCost)]
        public decimal OneTimeCost { get; set; }

        [ColumnAttribute(SchemaDef.FdRecurringCost)]
        [Column(SchemaDef.FdRecurringCost)]
        public decimal RecurringCost { get; set; }

        [ColumnAttribute(SchemaDef.FdCostStartDate)]
        [Column(SchemaDef.FdCostStartDate)]
        public DateTime CostStartDate { get; set; }

        [ColumnAttribute(SchemaDef.FdCostEndDate)]
        [Column(SchemaDef.FdCostEndDate)]
        public DateTime? CostEndDate { get; set; }

        [ColumnAttribute(SchemaDef.FdEquipmentServiceContractID)]
        [Column(SchemaDef.FdEquipmentServiceContractID)]
        public string EquipmentServiceContractID { get; set; }

        [ColumnAttribute(SchemaDef.FdPricingHistoryMisc1)]
        [Column(SchemaDef.FdPricingHistoryMisc1)]
        public string PricingHistoryMisc1 { get; set; }

        [ColumnAttribute(SchemaDef.FdPricingHistoryMisc2)]
        [Column(SchemaDef.FdPricingHistoryMisc2)]
        public string PricingHistoryMisc2 { get; set; }

        [ColumnAttribute(SchemaDef.FdPricingHistoryMisc3)]
        [Column(SchemaDef.FdPricingHistoryMisc3)]
        public string PricingHistoryMisc3 { get; set; }

        [ColumnAttribute(SchemaDef.FdPricingHistoryMisc4)]
        [Column(SchemaDef.FdPricingHistoryMisc4)]
        public string PricingHistoryMisc4 { get; set; }

        [ColumnAttribute(SchemaDef.FdPricingHistoryMisc5)]
        [Column(SchemaDef.FdPricingHistoryMisc5)]
        public string PricingHistoryMisc5 { get; set; }

        /// <summary>
        /// Shallow copy. The strings are immutable and the other fields are value types, so
        /// assigning a field on one copy never shows in the other.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }

        /// <summary>
        /// Reachable only through an IDateRange reference. A null end date passes through
        /// unchanged. The setter writes CostEndDate without checking it against the start date.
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
        /// Writes CostStartDate directly, so generic date-range code that moves the start also
        /// changes the stored cost start.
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
