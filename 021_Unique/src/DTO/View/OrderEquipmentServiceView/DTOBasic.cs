/*
 * Holds one row of OrderEquipmentServiceView: a GUID and an order number, a one-time cost, open
 * and close dates, thirty numbered string columns, a trouble-ticket flag and a status byte. Each
 * property carries both the project's Column attribute and NPoco's. ExplicitColumns keeps NPoco
 * from mapping any property without its own NPoco.Column tag. Copy produces a field-by-field
 * duplicate.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OrderEquipmentServiceView
{
    /// <summary>
    /// DC to match the table Order Equipment Service View
    /// </summary>
    [Serializable]
    [TableOrView("OrderEquipmentServiceView"), NPoco.TableName("OrderEquipmentServiceView")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so a new instance holds Guid.Empty until it is set or
        /// loaded.
        /// </summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Column("Order_Number")]
        [NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }

        /// <summary>
        /// Nullable decimal, so a null column value reads as null rather than 0.
        /// </summary>
        [Column("Total_One_Time_Cost")]
        [NPoco.Column("Total_One_Time_Cost")]
        public Decimal? TotalOneTimeCost { get; set; }

        /// <summary>
        /// Both dates are nullable, so either can be null independently of the other.
        /// </summary>
        [Column("Open_Date")]
        [NPoco.Column("Open_Date")]
        public DateTime? OpenDate { get; set; }

        [Column("Close_Date")]
        [NPoco.Column("Close_Date")]
        public DateTime? CloseDate { get; set; }

        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_30 follow one pattern: column
        /// Order_Trouble_Misc_N maps to the string property OrderTroubleMiscN.
        /// </summary>
        [Column("Order_Trouble_Misc_1")]
        [NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }

        [Column("Order_Trouble_Misc_2")]
        [NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }

        [Column("Order_Trouble_Misc_3")]
        [NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }

        [Column("Order_Trouble_Misc_4")]
        [NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }

        [Column("Order_Trouble_Misc_5")]
        [NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }

        [Column("Order_Trouble_Misc_6")]
        [NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }

        [Column("Order_Trouble_Misc_7")]
        [NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }

        [Column("Order_Trouble_Misc_8")]
        [NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }

        [Column("Order_Trouble_Misc_9")]
        [NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }

        /// <summary>
        /// From 10 on the suffix has two digits, and the property name keeps only the digits, so
        /// OrderTroubleMisc10 maps to Order_Trouble_Misc_10.
        /// </summary>
        [Column("Order_Trouble_Misc_10")]
        [NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }

        [Column("Order_Trouble_Misc_11")]
        [NPoco.Column("Order_Trouble_Misc_11")]
        public string OrderTroubleMisc11 { get; set; }

        [Column("Order_Trouble_Misc_12")]
        [NPoco.Column("Order_Trouble_Misc_12")]
        public string OrderTroubleMisc12 { get; set; }

        [Column("Order_Trouble_Misc_13")]
        [NPoco.Column("Order_Trouble_Misc_13")]
        public string OrderTroubleMisc13 { get; set; }

        [Column("Order_Trouble_Misc_14")]
        [NPoco.Column("Order_Trouble_Misc_14")]
        public string OrderTroubleMisc14 { get; set; }

        [Column("Order_Trouble_Misc_15")]
        [NPoco.Column("Order_Trouble_Misc_15")]
        public string OrderTroubleMisc15 { get; set; }

        [Column("Order_Trouble_Misc_16")]
        [NPoco.Column("Order_Trouble_Misc_16")]
        public string OrderTroubleMisc16 { get; set; }

        [Column("Order_Trouble_Misc_17")]
        [NPoco.Column("Order_Trouble_Misc_17")]
        public string OrderTroubleMisc17 { get; set; }

        [Column("Order_Trouble_Misc_18")]
        [NPoco.Column("Order_Trouble_Misc_18")]
        public string OrderTroubleMisc18 { get; set; }

        [Column("Order_Trouble_Misc_19")]
        [NPoco.Column("Order_Trouble_Misc_19")]
        public string OrderTroubleMisc19 { get; set; }

        [Column("Order_Trouble_Misc_20")]
        [NPoco.Column("Order_Trouble_Misc_20")]
        public string OrderTroubleMisc20 { get; set; }

        [Column("Order_Trouble_Misc_21")]
        [NPoco.Column("Order_Trouble_Misc_21")]
        public string OrderTroubleMisc21 { get; set; }

        [Column("Order_Trouble_Misc_22")]
        [NPoco.Column("Order_Trouble_Misc_22")]
        public string OrderTroubleMisc22 { get; set; }

        [Column("Order_Trouble_Misc_23")]
        [NPoco.Column("Order_Trouble_Misc_23")]
        public string OrderTroubleMisc23 { get; set; }

        [Column("Order_Trouble_Misc_24")]
        [NPoco.Column("Order_Trouble_Misc_24")]
        public string OrderTroubleMisc24 { get; set; }

        [Column("Order_Trouble_Misc_25")]
        [NPoco.Column("Order_Trouble_Misc_25")]
        public string OrderTroubleMisc25 { get; set; }

        [Column("Order_Trouble_Misc_26")]
        [NPoco.Column("Order_Trouble_Misc_26")]
        public string OrderTroubleMisc26 { get; set; }

        [Column("Order_Trouble_Misc_27")]
        [NPoco.Column("Order_Trouble_Misc_27")]
        public string OrderTroubleMisc27 { get; set; }

        [Column("Order_Trouble_Misc_28")]
        [NPoco.Column("Order_Trouble_Misc_28")]
        public string OrderTroubleMisc28 { get; set; }

        [Column("Order_Trouble_Misc_29")]
        [NPoco.Column("Order_Trouble_Misc_29")]
        public string OrderTroubleMisc29 { get; set; }

        /// <summary>
        /// Misc 30 is the last numbered column. Adding another means a new property here and, to
        /// keep the two in step, a matching FnOrderTroubleMisc method in SchemaName.
        /// </summary>
        [Column("Order_Trouble_Misc_30")]
        [NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }

        /// <summary>
        /// A nullable bool gives three states, true, false and null, with null kept apart from
        /// false.
        /// </summary>
        [Column("IsTroubleTicket")]
        [NPoco.Column("IsTroubleTicket")]
        public bool? IsTroubleTicket { get; set; }

        /// <summary>
        /// CurrentStatus is a non-nullable byte, holding 0 through 255, and 0 on a new instance.
        /// </summary>
        [Column("Current_Status")]
        [NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }

        /// <summary>
        /// MemberwiseClone copies field by field. Every field is a string, a Guid, a bool?, a byte,
        /// or a nullable decimal or DateTime, so the clone shares nothing that can be changed
        /// through the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
