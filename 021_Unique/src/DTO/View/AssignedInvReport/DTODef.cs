/*
 * Maps rows of the AssignedInvReport view onto DTOBasic objects. Each property's two Column
 * attributes take the column name from SchemaDef, so the reflection helpers and the NPoco mapper
 * read the same column. The property types show which columns may be empty: most references, dates
 * and amounts are nullable, while GUID and InstallDate are not. Query gives a CommonQuery over
 * these rows, and Copy returns a separate duplicate of one row.
 */
#region Using Directives

using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.AssignedInvReport {
    /// <summary>
    /// Every property type here can be serialized: Guid, DateTime, decimal, string and their
    /// nullable forms. The view name comes from SchemaDef for both TableOrView and TableName.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField {
        #region Primary/Foreign Keys
        #endregion
        /// <summary>
        /// The row key is non-nullable, so unlike the other GUID columns it has no null state.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEquipmentName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentName)]
        public string EquipmentName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSerialNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSerialNumber)]
        public string SerialNumber { get; set; }
        /// <summary>
        /// The member name keeps the lowercase "or" of the column Item_Number_or_Name, giving
        /// ItemNumberorName. The same holds for OrderorTicketNumber below.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemNumberorName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdItemNumberorName)]
        public string ItemNumberorName { get; set; }
        /// <summary>
        /// ItemDeleteDate and DeleteDate are separate nullable columns. A null in either one means
        /// that date holds no value, independently of the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemDeleteDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdItemDeleteDate)]
        public DateTime? ItemDeleteDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdItemType)]
        public string ItemType { get; set; }
        /// <summary>
        /// Quantity and the cost and charge amounts use decimal, so values keep exact base-10
        /// digits; for example, 0.10 stays 0.10 rather than becoming a binary approximation. Each
        /// is nullable, so a missing amount is null rather than 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdQuantity)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdQuantity)]
        public decimal? Quantity { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOneTimeCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOneTimeCost)]
        public decimal? OneTimeCost { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecurringCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRecurringCost)]
        public decimal? RecurringCost { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderorTicketNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrderorTicketNumber)]
        public string OrderorTicketNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTechnician)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTechnician)]
        public string Technician { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCategory)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCategory)]
        public string Category { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillableCostTypeName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillableCostTypeName)]
        public string BillableCostTypeName { get; set; }
        /// <summary>
        /// TypeOfServiceGUID is nullable, like SiteGUID and WorkOrderGUID, so these references can
        /// be absent on a row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTypeOfServiceGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTypeOfServiceGUID)]
        public Guid? TypeOfServiceGUID { get; set; }
        /// <summary>
        /// InstallDate is the only date here without a nullable type. A new DTOBasic holds
        /// DateTime.MinValue in it until a value is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInstallDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInstallDate)]
        public DateTime InstallDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeleteDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDeleteDate)]
        public DateTime? DeleteDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }
        /// <summary>
        /// BillFromDate and BillToDate are independent nullable values, and this class does not
        /// relate one to the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillFromDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillFromDate)]
        public DateTime? BillFromDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillToDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillToDate)]
        public DateTime? BillToDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledOneTimeCharge)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBilledOneTimeCharge)]
        public decimal? BilledOneTimeCharge { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledRecurringCharge)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBilledRecurringCharge)]
        public decimal? BilledRecurringCharge { get; set; }
        /// <summary>
        /// FiscalYear is held as text rather than as a number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFiscalYear)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYear)]
        public string FiscalYear { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdWorkOrderGUID)]
        public Guid? WorkOrderGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or a string, so
        /// setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query only binds CommonQuery to this view's DTOBasic and declares nothing of its own.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
}
