using System;

using Unique.CoreBase.DTO;
using Unique.DTO.Table;
using Unique.Lib.NPoco;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriod
{
    /// <summary>
    /// Each property carries two column attributes: ColumnAttribute for the reflection layer and
    /// NPoco's Column. ExplicitColumns makes NPoco map only properties marked with Column, so a new
    /// property without it is not persisted by NPoco.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKeyAttribute()]
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [ColumnAttribute(SchemaDef.FdBillingStartDate)]
        [Column(SchemaDef.FdBillingStartDate)]
        public DateTime BillingStartDate { get; set; }

        [ColumnAttribute(SchemaDef.FdBillingEndDate)]
        [Column(SchemaDef.FdBillingEndDate)]
        public DateTime BillingEndDate { get; set; }

        [ColumnAttribute(SchemaDef.FdFiscalYearGUID)]
        [Column(SchemaDef.FdFiscalYearGUID)]
        public Guid? FiscalYearGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdEmailRequestDate)]
        [Column(SchemaDef.FdEmailRequestDate)]
        public DateTime? EmailRequestDate { get; set; }

        [ColumnAttribute(SchemaDef.FdEmailSentDate)]
        [Column(SchemaDef.FdEmailSentDate)]
        public DateTime? EmailSentDate { get; set; }

        /// <summary>
        /// Shallow copy. Every field is a value type, so the copy shares no state with the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
