/*
 * Reads a narrow projection of BillingPeriod: only the billing end date and the fiscal year, both
 * tagged with the NONE aggregate and neither marked as a primary key.
 */
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.BaseClass;

namespace Unique.DTO.Table.BillingPeriod
{
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    public class DTOEndDateByFY : IDTOBase
    {
        [ColumnAttribute(SchemaDef.FdBillingEndDate)]
        [AggregateAttribute(SQLAggregateFunction.NONE)]
        public DateTime BillingEndDate { get; set; }

        [ColumnAttribute(SchemaDef.FdFiscalYearGUID)]
        [AggregateAttribute(SQLAggregateFunction.NONE)]
        public Guid? FiscalYearGUID { get; set; }
    }
}
