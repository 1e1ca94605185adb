/*
 * Represents one row of the BillingPeriod table: a required start and end date, an optional fiscal
 * year link and two optional email timestamps. Each is tied to its column through the reflection
 * and NPoco-style attributes. Copy returns a shallow copy that shares no mutable state, since
 * every field is a value type.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.DTO.Table;
using Unique.Lib.NPoco;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriod
{
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingStartDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingStartDate)]
        public DateTime BillingStartDate { get; set; }

        /// <summary>
        /// Unlike the date-range records for billed assignment accounts and pricing history, this
        /// end date is required, and the class does not implement IDateRange.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingEndDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingEndDate)]
        public DateTime BillingEndDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFiscalYearGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYearGUID)]
        public Guid? FiscalYearGUID { get; set; }

        /// <summary>
        /// Stays null until a value is set, and Compare treats two nulls as a match.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailRequestDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailRequestDate)]
        public DateTime? EmailRequestDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailSentDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailSentDate)]
        public DateTime? EmailSentDate { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
