/*
 * Maps the same BilledAssignmentAccounts columns as the table's basic record, but only through the
 * reflection attributes. It adds public Value properties that present the stored byte and nullable
 * GUIDs in the shapes IBilledAssignmentAccount uses. The explicit interface members only forward
 * to those Value properties, so each conversion rule for this class lives in one place.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    public class DTOInterface : IDTOBase, GUIDField, IBilledAssignmentAccount
    {
        [ColumnAttribute(SchemaDef.FdGUID)]
        [PrimaryKeyAttribute()]
        public Guid GUID { get; set; }

        [ColumnAttribute(SchemaDef.FdBilledAssignmentGUID)]
        public Guid BilledAssignmentGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdChargeType)]
        public byte ChargeType { get; set; }

        /// <summary>
        /// Converts between the stored byte and the enum on each access and keeps no value of its
        /// own.
        /// </summary>
        public ChargeType ChargeTypeValue
        {
            get
            {
                return (ChargeType)ChargeType;
            }
            set
            {
                ChargeType = (byte)value;
            }
        }

        [ColumnAttribute(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// Guid.Empty and null mean the same thing here. The getter turns null into Guid.Empty and
        /// the setter turns Guid.Empty into null, so this property never puts an empty GUID into
        /// the column.
        /// </summary>
        public System.Guid SubscriberGUIDValue
        {
            get
            {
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

        [ColumnAttribute(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Follows the same empty-to-null rule as SubscriberGUIDValue, applied to the organization
        /// column.
        /// </summary>
        public Guid OrganizationGUIDValue
        {
            get
            {
                return OrganizationGUID.GetValueOrDefault();
            }
            set
            {
                if (value == Guid.Empty)
                    OrganizationGUID = null;
                else
                    OrganizationGUID = value;
            }
        }

        [ColumnAttribute(SchemaDef.FdBillingAccountGUID)]
        public Guid BillingAccountGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdBillingStartDate)]
        public DateTime BillingStartDate { get; set; }

        [ColumnAttribute(SchemaDef.FdBillingEndDate)]
        public DateTime? BillingEndDate { get; set; }

        #region IBilledAssignmentAccount

        /// <summary>
        /// Writing through the interface changes the ChargeType byte as well, because
        /// ChargeTypeValue stores into it.
        /// </summary>
        ChargeType IBilledAssignmentAccount.ChargeType
        {
            get
            {
                return ChargeTypeValue;
            }
            set
            {
                ChargeTypeValue = value;
            }
        }

        Guid IBilledAssignmentAccount.SubscriberGUID
        {
            get
            {
                return SubscriberGUIDValue;
            }
            set
            {
                SubscriberGUIDValue = value;
            }
        }

        Guid IBilledAssignmentAccount.OrganizationGUID
        {
            get
            {
                return OrganizationGUIDValue;
            }
            set
            {
                OrganizationGUIDValue = value;
            }
        }
        #endregion
    }
}
