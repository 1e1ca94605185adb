/*
 * Maps one row of a preventive maintenance order template table onto DTOBasic, with 44 columns: a
 * GUID key, ten further GUID references, a byte day count, two contact strings and thirty numbered
 * OrderTroubleMisc strings. The table and column names come from SchemaDef constants, except
 * Days_to_Due_Date, which is written inline. Each name feeds both the project attributes and the
 * NPoco attributes. Compare.IsMatch walks every property in declaration order and stops at the
 * first difference. Copy gives an independent object whose later edits can be compared against the
 * original. Query.GetHelper pairs DTOBasic with SchemaName in an InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;

using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Table specific:
using Schema = Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef;

namespace Unique.DTO.Table.PreventiveMaintenanceOrderTemplate
{
    /// <summary>
    /// Both attribute sets take their table name and primary key from the same SchemaDef constants,
    /// so both mappers agree as long as those constants are used. With NPoco.ExplicitColumns, any
    /// property added without an NPoco.Column attribute is ignored by NPoco, while the project
    /// Column attribute governs the other mapper.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The row key, marked by the project PrimaryKey attribute here and by NPoco.PrimaryKey on
        /// the class. It is the first value IsMatch compares, so rows with different keys never
        /// match.
        /// </summary>
        [PrimaryKey]
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// This and the next two GUIDs are non-nullable, so an object always holds some value for
        /// them. The nullable references that follow can be absent.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        public Guid PreventiveMaintenanceJobMainGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSiteGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdWorkFlowGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdWorkFlowGUID)]
        public Guid WorkFlowGUID { get; set; }

        /// <summary>
        /// Nullable from here through TCOGuid. In IsMatch, two nulls compare equal, a null and a
        /// value compare unequal, and two values compare by GUID equality.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdWorkOrderCategoryGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdWorkOrderCategoryGUID)]
        public Guid? WorkOrderCategoryGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdBuildingGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdBuildingGUID)]
        public Guid? BuildingGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSwitchGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrganizationGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSubscriberGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdAccountGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdAccountGUID)]
        public Guid? AccountGUID { get; set; }

        /// <summary>
        /// Spelled with "Guid" rather than "GUID", in both the property and the SchemaDef constant;
        /// code looking the name up must match this exact casing.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdTCOGuid)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdTCOGuid)]
        public Guid? TCOGuid { get; set; }

        /// <summary>
        /// The only column here whose name is written as a literal instead of a SchemaDef constant,
        /// so renaming it means editing both attribute strings. As a byte? it holds null or 0 to
        /// 255. An int must be cast to assign it: in unchecked code (byte)300 wraps to 44, and in
        /// checked code it throws OverflowException.
        /// </summary>
        [Column("Days_to_Due_Date")]
        [NPoco.Column("Days_to_Due_Date")]
        public byte? DaystoDueDate { get; set; }

        /// <summary>
        /// The string columns accept null. IsMatch compares them with ordinal, case-sensitive
        /// equality, so differing only in letter case is enough to make two templates not match.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdContactName)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdContactName)]
        public String ContactName { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdContactPhone)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdContactPhone)]
        public String ContactPhone { get; set; }

        /// <summary>
        /// First of thirty numbered free-text columns, OrderTroubleMisc1 to OrderTroubleMisc30,
        /// each with its own SchemaDef constant. Adding another one takes a constant, a property
        /// with both Column attributes, and a line in IsMatch, or it will be neither mapped nor
        /// compared.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc1)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc1)]
        public String OrderTroubleMisc1 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc2)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc2)]
        public String OrderTroubleMisc2 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc3)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc3)]
        public String OrderTroubleMisc3 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc4)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc4)]
        public String OrderTroubleMisc4 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc5)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc5)]
        public String OrderTroubleMisc5 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc6)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc6)]
        public String OrderTroubleMisc6 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc7)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc7)]
        public String OrderTroubleMisc7 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc8)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc8)]
        public String OrderTroubleMisc8 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc9)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc9)]
        public String OrderTroubleMisc9 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc10)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc10)]
        public String OrderTroubleMisc10 { get; set; }

        /// <summary>
        /// Each numbered column is mapped by name, not by position. Swapping the values of two
        /// columns in a row swaps only those two properties; nothing else is affected.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc11)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc11)]
        public String OrderTroubleMisc11 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc12)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc12)]
        public String OrderTroubleMisc12 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc13)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc13)]
        public String OrderTroubleMisc13 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc14)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc14)]
        public String OrderTroubleMisc14 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc15)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc15)]
        public String OrderTroubleMisc15 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc16)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc16)]
        public String OrderTroubleMisc16 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc17)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc17)]
        public String OrderTroubleMisc17 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc18)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc18)]
        public String OrderTroubleMisc18 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc19)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc19)]
        public String OrderTroubleMisc19 { get; set; }

        /// <summary>
        /// The numbered columns are independent: none is derived from another, and IsMatch checks
        /// each one on its own.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc20)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc20)]
        public String OrderTroubleMisc20 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc21)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc21)]
        public String OrderTroubleMisc21 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc22)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc22)]
        public String OrderTroubleMisc22 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc23)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc23)]
        public String OrderTroubleMisc23 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc24)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc24)]
        public String OrderTroubleMisc24 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc25)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc25)]
        public String OrderTroubleMisc25 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc26)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc26)]
        public String OrderTroubleMisc26 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc27)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc27)]
        public String OrderTroubleMisc27 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc28)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc28)]
        public String OrderTroubleMisc28 { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc29)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc29)]
        public String OrderTroubleMisc29 { get; set; }

        /// <summary>
        /// The last numbered column, and the last property IsMatch compares. It is reached only
        /// after the 43 properties before it have all matched.
        /// </summary>
        [Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc30)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceOrderTemplate.SchemaDef.FdOrderTroubleMisc30)]
        public String OrderTroubleMisc30 { get; set; }


        /// <summary>
        /// MemberwiseClone returns an object of the same runtime type, so the cast cannot fail. The
        /// Guid and nullable values are copied, and the strings are shared but immutable, so edits
        /// to either object leave the other unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since every property is read from each. The result
        /// depends only on the 44 property values, not on object identity: two separately loaded
        /// objects holding the same row give true.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            // The else-if chain stops at the first unequal property. Its order changes only how
            // many checks run, never the result.
            if (first.GUID != second.GUID)
                return false;

            else if (first.PreventiveMaintenanceJobMainGUID != second.PreventiveMaintenanceJobMainGUID)
                return false;

            else if (first.SiteGUID != second.SiteGUID)
                return false;

            else if (first.WorkFlowGUID != second.WorkFlowGUID)
                return false;

            else if (first.WorkOrderCategoryGUID != second.WorkOrderCategoryGUID)
                return false;

            else if (first.BuildingGUID != second.BuildingGUID)
                return false;

            else if (first.SwitchGUID != second.SwitchGUID)
                return false;

            else if (first.OrganizationGUID != second.OrganizationGUID)
                return false;

            else if (first.SubscriberGUID != second.SubscriberGUID)
                return false;

            else if (first.AccountGUID != second.AccountGUID)
                return false;

            else if (first.TCOGuid != second.TCOGuid)
                return false;

            else if (first.DaystoDueDate != second.DaystoDueDate)
                return false;

            else if (first.ContactName != second.ContactName)
                return false;

            else if (first.ContactPhone != second.ContactPhone)
                return false;

            else if (first.OrderTroubleMisc1 != second.OrderTroubleMisc1)
                return false;

            else if (first.OrderTroubleMisc2 != second.OrderTroubleMisc2)
                return false;

            else if (first.OrderTroubleMisc3 != second.OrderTroubleMisc3)
                return false;

            else if (first.OrderTroubleMisc4 != second.OrderTroubleMisc4)
                return false;

            else if (first.OrderTroubleMisc5 != second.OrderTroubleMisc5)
                return false;

            else if (first.OrderTroubleMisc6 != second.OrderTroubleMisc6)
                return false;

            else if (first.OrderTroubleMisc7 != second.OrderTroubleMisc7)
                return false;

            else if (first.OrderTroubleMisc8 != second.OrderTroubleMisc8)
                return false;

            else if (first.OrderTroubleMisc9 != second.OrderTroubleMisc9)
                return false;

            else if (first.OrderTroubleMisc10 != second.OrderTroubleMisc10)
                return false;

            else if (first.OrderTroubleMisc11 != second.OrderTroubleMisc11)
                return false;

            else if (first.OrderTroubleMisc12 != second.OrderTroubleMisc12)
                return false;

            else if (first.OrderTroubleMisc13 != second.OrderTroubleMisc13)
                return false;

            else if (first.OrderTroubleMisc14 != second.OrderTroubleMisc14)
                return false;

            else if (first.OrderTroubleMisc15 != second.OrderTroubleMisc15)
                return false;

            else if (first.OrderTroubleMisc16 != second.OrderTroubleMisc16)
                return false;

            else if (first.OrderTroubleMisc17 != second.OrderTroubleMisc17)
                return false;

            else if (first.OrderTroubleMisc18 != second.OrderTroubleMisc18)
                return false;

            else if (first.OrderTroubleMisc19 != second.OrderTroubleMisc19)
                return false;

            else if (first.OrderTroubleMisc20 != second.OrderTroubleMisc20)
                return false;

            else if (first.OrderTroubleMisc21 != second.OrderTroubleMisc21)
                return false;

            else if (first.OrderTroubleMisc22 != second.OrderTroubleMisc22)
                return false;

            else if (first.OrderTroubleMisc23 != second.OrderTroubleMisc23)
                return false;

            else if (first.OrderTroubleMisc24 != second.OrderTroubleMisc24)
                return false;

            else if (first.OrderTroubleMisc25 != second.OrderTroubleMisc25)
                return false;

            else if (first.OrderTroubleMisc26 != second.OrderTroubleMisc26)
                return false;

            else if (first.OrderTroubleMisc27 != second.OrderTroubleMisc27)
                return false;

            else if (first.OrderTroubleMisc28 != second.OrderTroubleMisc28)
                return false;

            else if (first.OrderTroubleMisc29 != second.OrderTroubleMisc29)
                return false;

            else if (first.OrderTroubleMisc30 != second.OrderTroubleMisc30)
                return false;

            // Reached only when all 44 properties are equal. For example, a template and its
            // Copy() give true; after OrderTroubleMisc30 is changed on the copy, the chain runs
            // all 44 comparisons and returns false at the last one.
            return true;
        }
    }

    /// <summary>
    /// Inherits its shared query behaviour from CommonTableQuery and adds only a factory for an
    /// instance helper.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery for each call, typed on this table's DTOBasic and
        /// SchemaName, so that table and column names can be obtained through SchemaName methods.
        /// Nothing is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
