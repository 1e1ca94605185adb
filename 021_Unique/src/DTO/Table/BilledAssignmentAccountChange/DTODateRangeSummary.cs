/*
 * Holds a review start date, an optional review end date and the billed assignment GUID they
 * belong to. It also exposes the two dates as StartDate and EndDate so the object can be handled
 * as a generic date range. Copy gives a shallow duplicate, which is fully independent because
 * every field is a value type.
 */
using System;

using Unique.CoreBase.DateRange;
using Unique.CoreBase.DTO;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentAccountChange
{
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    public class DTODateRangeSummary : IDTOBase, IDateRange<DTODateRangeSummary>
    {
        [ColumnAttribute(SchemaDef.FdBilledAssignmentGUID)]
        public Guid BilledAssignmentGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdReviewStartDate)]
        public DateTime ReviewStartDate { get; set; }

        /// <summary>
        /// StartDate and EndDate store nothing of their own, so writing either one changes
        /// ReviewStartDate or ReviewEndDate directly.
        /// </summary>
        public DateTime StartDate
        {
            get
            {
                return ReviewStartDate;
            }
            set
            {
                ReviewStartDate = value;
            }
        }

        [ColumnAttribute(SchemaDef.FdReviewEndDate)]
        public DateTime? ReviewEndDate { get; set; }

        public DateTime? EndDate
        {
            get
            {
                return ReviewEndDate;
            }
            set
            {
                ReviewEndDate = value;
            }
        }

        public DTODateRangeSummary Copy()
        {
            return (DTODateRangeSummary)base.MemberwiseClone();
        }
    }
}
