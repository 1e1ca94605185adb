/*
 * Describes the WorkPackageList view three ways: SchemaDef holds each column name as a constant,
 * SchemaName returns it bare or prefixed with the view name, and DTOBasic is the row object that
 * both NPoco and the DtoReflection helpers fill by column name. Each DTOBasic property carries two
 * Column attributes, one per mapper. The NPoco one reads the SchemaDef constant while the
 * DtoReflection one repeats the name as a literal, so both must change together, and SchemaName
 * repeats its strings as well. The Query class in the same namespace binds CommonQuery to this
 * DTOBasic.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkPackageList
{
    /// <summary>
    /// Constants are needed because attribute arguments must be compile-time values; DTOBasic below
    /// passes them to NPoco's Column and TableName attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkPackageList";
        public const string FdGUID = "GUID";
        public const string FdProjectGUID = "ProjectGUID";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdCircuitGUID = "CircuitGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdAuthCodeGUID = "AuthCodeGUID";
        public const string FdCellPhoneGUID = "CellPhoneGUID";
        public const string FdGeneralTaskGUID = "GeneralTaskGUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdIsTroubleTicket = "Is_Trouble_Ticket";
        public const string FdPackageName = "Package_Name";
        public const string FdPackageType = "Package_Type";
        public const string FdPackageAction = "Package_Action";
        public const string FdResourceApprovalStatus = "Resource_Approval_Status";
        public const string FdResourceNotes = "Resource_Notes";
        public const string FdRequestNotes = "Request_Notes";
        public const string FdOrderStatus = "Order_Status";
        public const string FdDescription = "Description";
        public const string FdTotalOneTimeCost = "Total_One_Time_Cost";
        public const string FdTotalRecurringCost = "Total_Recurring_Cost";
        public const string FdCancelPackageDate = "Cancel_Package_Date";
        public const string FdWorkOrderDescription = "Work_Order_Description";
        public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";
        public const string FdCiscoPhoneGUID = "CiscoPhoneGUID";
    }


    /// <summary>
    /// Example: FnOrderStatus() gives "Order_Status" and FnOrderStatus(true) gives
    /// "WorkPackageList.Order_Status". The strings are literals, not built from SchemaDef, so a
    /// renamed column has to be fixed here, in SchemaDef and in DTOBasic's DtoReflection
    /// attributes.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() => "WorkPackageList";
        public string FnGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.GUID" : "GUID";
        public string FnProjectGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.ProjectGUID" : "ProjectGUID";
        public string FnOrderGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.OrderGUID" : "OrderGUID";
        public string FnPackageGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.PackageGUID" : "PackageGUID";
        public string FnSetMainGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.SetMainGUID" : "SetMainGUID";
        public string FnCircuitGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.CircuitGUID" : "CircuitGUID";
        public string FnSubscriberGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.SubscriberGUID" : "SubscriberGUID";
        public string FnAccountGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.AccountGUID" : "AccountGUID";
        public string FnAuthCodeGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.AuthCodeGUID" : "AuthCodeGUID";
        public string FnCellPhoneGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.CellPhoneGUID" : "CellPhoneGUID";
        public string FnGeneralTaskGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.GeneralTaskGUID" : "GeneralTaskGUID";
        public string FnOrderNumber(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Order_Number" : "Order_Number";
        public string FnIsTroubleTicket(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Is_Trouble_Ticket" : "Is_Trouble_Ticket";
        public string FnPackageName(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Package_Name" : "Package_Name";
        public string FnPackageType(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Package_Type" : "Package_Type";
        public string FnPackageAction(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Package_Action" : "Package_Action";
        public string FnResourceApprovalStatus(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Resource_Approval_Status" : "Resource_Approval_Status";
        public string FnResourceNotes(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Resource_Notes" : "Resource_Notes";
        public string FnRequestNotes(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Request_Notes" : "Request_Notes";
        public string FnOrderStatus(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Order_Status" : "Order_Status";
        public string FnDescription(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Description" : "Description";
        public string FnTotalOneTimeCost(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Total_One_Time_Cost" : "Total_One_Time_Cost";
        public string FnTotalRecurringCost(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Total_Recurring_Cost" : "Total_Recurring_Cost";
        public string FnCancelPackageDate(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Cancel_Package_Date" : "Cancel_Package_Date";
        public string FnWorkOrderDescription(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.Work_Order_Description" : "Work_Order_Description";
        public string FnAS5300PhoneGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.AS5300PhoneGUID" : "AS5300PhoneGUID";
        public string FnCiscoPhoneGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageList.CiscoPhoneGUID" : "CiscoPhoneGUID";
    }


    /// <summary>
    /// Serializable marks the type for .NET serializers that check that attribute. TableOrView and
    /// TableName both take the view name. ExplicitColumns makes NPoco map only properties that
    /// carry its Column attribute, so a property added here without one is left out of NPoco
    /// mapping.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic:
        IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID and ProjectGUID are the only non-nullable keys, so the mapper expects a value in
        /// both for every row. Each of the other links below is nullable and reads as null when the
        /// view column is NULL.
        /// </summary>
        [DtoReflection.Column("GUID"), NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [DtoReflection.Column("ProjectGUID"), NPoco.Column(SchemaDef.FdProjectGUID)]
        public Guid ProjectGUID { get; set; }
        /// <summary>
        /// OrderGUID through GeneralTaskGUID, and the two phone keys at the end, are Guid?, so a
        /// row can link to any mix of these items or to none.
        /// </summary>
        [DtoReflection.Column("OrderGUID"), NPoco.Column(SchemaDef.FdOrderGUID)]
        public Guid? OrderGUID { get; set; }
        [DtoReflection.Column("PackageGUID"), NPoco.Column(SchemaDef.FdPackageGUID)]
        public Guid? PackageGUID { get; set; }
        [DtoReflection.Column("SetMainGUID"), NPoco.Column(SchemaDef.FdSetMainGUID)]
        public Guid? SetMainGUID { get; set; }
        [DtoReflection.Column("CircuitGUID"), NPoco.Column(SchemaDef.FdCircuitGUID)]
        public Guid? CircuitGUID { get; set; }
        [DtoReflection.Column("SubscriberGUID"), NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        [DtoReflection.Column("AccountGUID"), NPoco.Column(SchemaDef.FdAccountGUID)]
        public Guid? AccountGUID { get; set; }
        [DtoReflection.Column("AuthCodeGUID"), NPoco.Column(SchemaDef.FdAuthCodeGUID)]
        public Guid? AuthCodeGUID { get; set; }
        [DtoReflection.Column("CellPhoneGUID"), NPoco.Column(SchemaDef.FdCellPhoneGUID)]
        public Guid? CellPhoneGUID { get; set; }
        [DtoReflection.Column("GeneralTaskGUID"), NPoco.Column(SchemaDef.FdGeneralTaskGUID)]
        public Guid? GeneralTaskGUID { get; set; }
        /// <summary>
        /// Order_Number is held as text, not a number, so it keeps whatever characters the view
        /// returns.
        /// </summary>
        [DtoReflection.Column("Order_Number"), NPoco.Column(SchemaDef.FdOrderNumber)]
        public string OrderNumber { get; set; }
        /// <summary>
        /// bool? has three states: true, false, or null when the column is NULL. Test it with ==
        /// true or GetValueOrDefault rather than a cast to bool, which throws on null.
        /// </summary>
        [DtoReflection.Column("Is_Trouble_Ticket"), NPoco.Column(SchemaDef.FdIsTroubleTicket)]
        public bool? IsTroubleTicket { get; set; }
        [DtoReflection.Column("Package_Name"), NPoco.Column(SchemaDef.FdPackageName)]
        public string PackageName { get; set; }
        /// <summary>
        /// Package_Type, Package_Action and Order_Status are byte?, so each holds only 0 to 255 or
        /// null; a column value outside that range cannot be held here.
        /// </summary>
        [DtoReflection.Column("Package_Type"), NPoco.Column(SchemaDef.FdPackageType)]
        public byte? PackageType { get; set; }
        [DtoReflection.Column("Package_Action"), NPoco.Column(SchemaDef.FdPackageAction)]
        public byte? PackageAction { get; set; }
        /// <summary>
        /// Resource_Approval_Status is int?, unlike the byte-typed codes nearby, so it can hold any
        /// 32-bit value or null.
        /// </summary>
        [DtoReflection.Column("Resource_Approval_Status"), NPoco.Column(SchemaDef.FdResourceApprovalStatus)]
        public int? ResourceApprovalStatus { get; set; }
        [DtoReflection.Column("Resource_Notes"), NPoco.Column(SchemaDef.FdResourceNotes)]
        public string ResourceNotes { get; set; }
        [DtoReflection.Column("Request_Notes"), NPoco.Column(SchemaDef.FdRequestNotes)]
        public string RequestNotes { get; set; }
        [DtoReflection.Column("Order_Status"), NPoco.Column(SchemaDef.FdOrderStatus)]
        public byte? OrderStatus { get; set; }
        [DtoReflection.Column("Description"), NPoco.Column(SchemaDef.FdDescription)]
        public string Description { get; set; }
        /// <summary>
        /// Both totals are decimal?, which keeps base-10 amounts exact, unlike double. A null total
        /// is not the same as zero, so any sum has to decide how to treat it.
        /// </summary>
        [DtoReflection.Column("Total_One_Time_Cost"), NPoco.Column(SchemaDef.FdTotalOneTimeCost)]
        public decimal? TotalOneTimeCost { get; set; }
        [DtoReflection.Column("Total_Recurring_Cost"), NPoco.Column(SchemaDef.FdTotalRecurringCost)]
        public decimal? TotalRecurringCost { get; set; }
        /// <summary>
        /// DateTime? carries no time-zone offset, so the value keeps whatever zone the view stores
        /// it in; it is null when the column is NULL.
        /// </summary>
        [DtoReflection.Column("Cancel_Package_Date"), NPoco.Column(SchemaDef.FdCancelPackageDate)]
        public DateTime? CancelPackageDate { get; set; }
        [DtoReflection.Column("Work_Order_Description"), NPoco.Column(SchemaDef.FdWorkOrderDescription)]
        public string WorkOrderDescription { get; set; }
        /// <summary>
        /// The two phone keys come after Work_Order_Description, but mapping goes by column name,
        /// not position, so their place in the class does not affect reading.
        /// </summary>
        [DtoReflection.Column("AS5300PhoneGUID"), NPoco.Column(SchemaDef.FdAS5300PhoneGUID)]
        public Guid? AS5300PhoneGUID { get; set; }
        [DtoReflection.Column("CiscoPhoneGUID"), NPoco.Column(SchemaDef.FdCiscoPhoneGUID)]
        public Guid? CiscoPhoneGUID { get; set; }
        #region Deep Copy

        /// <summary>
        /// MemberwiseClone is shallow, yet every property here is a value type, a nullable struct
        /// or an immutable string. The clone therefore shares nothing mutable, and edits to it
        /// leave the source unchanged.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
        #endregion
    }

}
