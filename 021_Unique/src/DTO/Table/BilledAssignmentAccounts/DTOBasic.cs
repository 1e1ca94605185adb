/*
 * Represents one row of the BilledAssignmentAccounts table, with every property tied to its
 * SchemaDef column name through both the reflection attributes and the NPoco-style mapping
 * attributes. Explicit interface members translate the stored shapes: the byte charge type becomes
 * the ChargeType enum, and null subscriber and organization GUIDs appear as Guid.Empty. A null
 * start date is replaced by a fixed default, and the billing dates double as the generic range
 * start and end. Clone and Copy both return a shallow copy that shares no mutable state, since
 * every field is a value type.
 */
using System;

using Unique.CoreBase.DateRange;
using Unique.CoreBase.DTO;
using Unique.DTO.Table;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    /// <summary>
    /// With ExplicitColumns, only properties that carry an NPoco Column attribute are mapped, so a
    /// new property reaches the table only once it gets its own Column attribute.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDateRange<DTOBasic>, IBilledAssignmentAccount, IDTOBillAssignAssoc, IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledAssignmentGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBilledAssignmentGUID)]
        public Guid BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdChargeType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdChargeType)]
        public byte ChargeType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingStartDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingStartDate)]
        public DateTime BillingStartDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingEndDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingEndDate)]
        public DateTime? BillingEndDate { get; set; }

        public DTOBasic Clone()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #region IBilledAssignmentAccount
        ChargeType IBilledAssignmentAccount.ChargeType
        {
            get
            {
                // The cast does not check the byte, so a stored value with no matching enum name
                // comes back as an unnamed ChargeType value rather than as an error.
                return (ChargeType)ChargeType;
            }
            set
            {
                ChargeType = (byte)value;
            }
        }

        Guid IBilledAssignmentAccount.SubscriberGUID
        {
            get
            {
                // A null column reads as Guid.Empty, and the setter turns Guid.Empty back into
                // null. A round trip through this view therefore leaves the stored value
                // unchanged: null in, Guid.Empty out, null back in.
                return SubscriberGUID.GetValueOrDefault();
            }
            set
            {
                if (value == Guid.Empty)
                    SubscriberGUID = null;
                else 
                    SubscriberGUID = value;
            }
        }

        Guid IBilledAssignmentAccount.OrganizationGUID
        {
            get
            {
                return OrganizationGUID.GetValueOrDefault();
            }
            set
            {
                // Same rule as the subscriber member: Guid.Empty is never stored, only null.
                if(value == Guid.Empty)
                    OrganizationGUID = null;
                else
                    OrganizationGUID = value;
            }
        }
        #endregion

        #region IDTOBillAssignAssoc

        DateTime? IDTOBillAssignAssoc.BillingStartDate
        {
            get
            {
                return BillingStartDate;
            }
            set
            {
                // The public BillingStartDate cannot hold null, so a null written through this
                // view is replaced by the fixed date in the else branch. Reading the value back
                // then gives that date, not null.
                if(value != null)
                    BillingStartDate = (DateTime)value;
                else
                    BillingStartDate = new DateTime(2000, 1, 1);
            }
        }
        #endregion

        #region IDateRange

        /// <summary>
        /// Range code that moves the end date through IDateRange changes BillingEndDate itself.
        /// </summary>
        System.DateTime? CoreBase.DateRange.IDateRange.EndDate
        {
            get
            {
                return BillingEndDate;
            }
            set
            {
                BillingEndDate = value;
            }
        }

        System.DateTime CoreBase.DateRange.IDateRange.StartDate
        {
            get
            {
                return BillingStartDate;
            }
            set
            {
                BillingStartDate = value;
            }
        }

        #endregion

        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
