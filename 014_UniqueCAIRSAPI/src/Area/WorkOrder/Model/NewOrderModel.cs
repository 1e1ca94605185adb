/*
 * Holds the fields of a new work order. Each reference to another record is a KeyValueField that
 * pairs a Guid with its text. Transfer.CopyPropertyValues can fill those pairs from plain Guid or
 * string properties of the same name. Nullable dates stay null until a value is given.
 */
using System;
using Unique.CAIRS.API.ModelBase;

namespace Unique.CAIRS.API.Area.WorkOrder.Model
{
    public class NewOrderModel
    {
        /// <summary>
        /// A plain Guid, so it reads as Guid.Empty until it is set.
        /// </summary>
        public Guid GUID { get; set; }

        public string OrderNumber { get; set; }

        /// <summary>
        /// Under Transfer.CopyPropertyValues, a source Guid with this name sets Key and clears
        /// Value when the key changes, while a source string sets Value and resets Key to
        /// Guid.Empty.
        /// </summary>
        public KeyValueField SiteGUID { get; set; }

        public KeyValueField WorkFlowGUID { get; set; }

        public string Description { get; set; }

        public KeyValueField CreatedByUserGUID { get; set; }
        public DateTime? OpenDate { get; set; }

        public DateTime? CloseDate { get; set; }

        /// <summary>
        /// Not nullable, so an unset value reads as DateTime.MinValue rather than null.
        /// </summary>
        public DateTime SystemOpenDate { get; set; }

        public DateTime? SystemCloseDate { get; set; }

        /// <summary>
        /// A byte holds 0 to 255, and an unset one reads as 0.
        /// </summary>
        public byte CurrentStatus { get; set; }

        public byte CurrentTimeFrame { get; set; }

        public KeyValueField BuildingGUID { get; set; }

        public KeyValueField SwitchGUID { get; set; }
        public KeyValueField OrganizationGUID { get; set; }

        public KeyValueField SubscriberGUID { get; set; }

        public KeyValueField CustomerCodeGUID { get; set; }

        public KeyValueField AccountGUID { get; set; }
        public string AlternateOrderNumber { get; set; }
        public string ContactName { get; set; }
        public string ContactPhone { get; set; }
        /// <summary>
        /// Nullable, so a missing flag stays distinct from false.
        /// </summary>
        public bool? IsTroubleTicket { get; set; }
        public KeyValueField TCOGuid { get; set; }
        public DateTime? DueDate { get; set; }
        public string PortalRequest { get; set; }
        public KeyValueField WorkOrderCategoryGUID { get; set; }
        /// <summary>
        /// Thirty free text fields, OrderTroubleMisc1 to OrderTroubleMisc30, each null unless set.
        /// </summary>
        public string OrderTroubleMisc1 { get; set; }
        public string OrderTroubleMisc2 { get; set; }
        public string OrderTroubleMisc3 { get; set; }
        public string OrderTroubleMisc4 { get; set; }
        public string OrderTroubleMisc5 { get; set; }
        public string OrderTroubleMisc6 { get; set; }
        public string OrderTroubleMisc7 { get; set; }
        public string OrderTroubleMisc8 { get; set; }
        public string OrderTroubleMisc9 { get; set; }
        public string OrderTroubleMisc10 { get; set; }
        public string OrderTroubleMisc11 { get; set; }
        public string OrderTroubleMisc12 { get; set; }
        public string OrderTroubleMisc13 { get; set; }
        public string OrderTroubleMisc14 { get; set; }
        public string OrderTroubleMisc15 { get; set; }
        public string OrderTroubleMisc16 { get; set; }
        public string OrderTroubleMisc17 { get; set; }
        public string OrderTroubleMisc18 { get; set; }
        public string OrderTroubleMisc19 { get; set; }
        public string OrderTroubleMisc20 { get; set; }
        public string OrderTroubleMisc21 { get; set; }
        public string OrderTroubleMisc22 { get; set; }
        public string OrderTroubleMisc23 { get; set; }
        public string OrderTroubleMisc24 { get; set; }
        public string OrderTroubleMisc25 { get; set; }
        public string OrderTroubleMisc26 { get; set; }
        public string OrderTroubleMisc27 { get; set; }
        public string OrderTroubleMisc28 { get; set; }
        public string OrderTroubleMisc29 { get; set; }
        public string OrderTroubleMisc30 { get; set; }

        public KeyValueField PortalCreatedBySubscriberGUID { get; set; }
    }

   
}
