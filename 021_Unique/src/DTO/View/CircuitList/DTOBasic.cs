/*
 * Represents one row of the CircuitList view as a serializable object that two mappers can fill.
 * Each property carries two column attributes naming the same column: one from the project's
 * reflection utilities and one from NPoco. The class-level ExplicitColumns attribute makes NPoco
 * map only properties marked with its own Column attribute, so NPoco ignores any new property that
 * lacks it. Copy produces a shallow duplicate, and Query binds this type to the shared query base.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.CircuitList
{
    /// <summary>
    /// Serializable can apply to the whole type because every property is a string or a value type
    /// such as Guid, DateTime?, int?, Int16 or Boolean. TableOrView and TableName both give the
    /// view name; keep them equal or the two mappers will address different objects.
    /// </summary>
    [Serializable]
    [TableOrView("CircuitList")]
    [Lib.NPoco.TableName("CircuitList"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes on each property must carry the same string; if only one is
        /// edited, the reflection mapper and NPoco read different columns into the same property.
        /// </summary>
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Circuit_Name and the misc columns below use the same strings as the matching constants
        /// in CircuitConnectivity.SchemaDef.
        /// </summary>
        [Column("Circuit_Name")]
        [Lib.NPoco.Column("Circuit_Name")]
        public string CircuitName { get; set; }
        /// <summary>
        /// CircuitTypeGUID and SiteGUID are plain Guid, while OrganizationGUID and the other ids
        /// below are Guid?. Only the nullable ones can represent a null column value.
        /// </summary>
        [Column("CircuitTypeGUID")]
        [Lib.NPoco.Column("CircuitTypeGUID")]
        public Guid CircuitTypeGUID { get; set; }
        [Column("SiteGUID")]
        [Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        [Column("OrganizationGUID")]
        [Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
        /// <summary>
        /// Site is the text column beside SiteGUID; both are read from the view, so neither is
        /// derived from the other here.
        /// </summary>
        [Column("Site")]
        [Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        /// <summary>
        /// ResourceManagerGUID and Organization_Path have no counterpart among the
        /// CircuitConnectivity constants.
        /// </summary>
        [Column("ResourceManagerGUID")]
        [Lib.NPoco.Column("ResourceManagerGUID")]
        public Guid? ResourceManagerGUID { get; set; }
        [Column("Organization_Path")]
        [Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        [Column("Organization_Name")]
        [Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
        [Column("Circuit_Type")]
        [Lib.NPoco.Column("Circuit_Type")]
        public string CircuitType { get; set; }
        [Column("BillingAccountGUID")]
        [Lib.NPoco.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }
        [Column("Account_Number")]
        [Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
        /// <summary>
        /// Both billing dates are nullable, so a row may have either bound missing.
        /// </summary>
        [Column("Billing_Start_Date")]
        [Lib.NPoco.Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }
        [Column("Billing_End_Date")]
        [Lib.NPoco.Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }
        [Column("Local_Circuit_ID")]
        [Lib.NPoco.Column("Local_Circuit_ID")]
        public string LocalCircuitID { get; set; }
        [Column("BuildingGUID")]
        [Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }
        [Column("Building_Name")]
        [Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }
        /// <summary>
        /// First_Connection_Name and First_Path_Number are independent columns; the types allow
        /// either one to be null without the other.
        /// </summary>
        [Column("First_Connection_Name")]
        [Lib.NPoco.Column("First_Connection_Name")]
        public string FirstConnectionName { get; set; }
        [Column("First_Path_Number")]
        [Lib.NPoco.Column("First_Path_Number")]
        public int? FirstPathNumber { get; set; }
        [Column("Floor")]
        [Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }
        [Column("Room")]
        [Lib.NPoco.Column("Room")]
        public string Room { get; set; }
        /// <summary>
        /// This view supplies TCOGuidResolved, whereas the CircuitConnectivity schema names a
        /// TCOGuid column.
        /// </summary>
        [Column("TCOGuidResolved")]
        [Lib.NPoco.Column("TCOGuidResolved")]
        public Guid? TCOGuidResolved { get; set; }
        [Column("SubscriberGUID")]
        [Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        [Column("Circuit_Description")]
        [Lib.NPoco.Column("Circuit_Description")]
        public string CircuitDescription { get; set; }
        /// <summary>
        /// Int16 limits this column to -32768 through 32767, and being non-nullable it has no way
        /// to hold a null.
        /// </summary>
        [Column("Default_Needed_Paths")]
        [Lib.NPoco.Column("Default_Needed_Paths")]
        public Int16 DefaultNeededPaths { get; set; }
        [Column("Trouble_Restoration_Priority")]
        [Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }
        [Column("Bandwidth")]
        [Lib.NPoco.Column("Bandwidth")]
        public string Bandwidth { get; set; }
        [Column("Circuit_Misc_1")]
        [Lib.NPoco.Column("Circuit_Misc_1")]
        public string CircuitMisc1 { get; set; }
        [Column("Circuit_Misc_2")]
        [Lib.NPoco.Column("Circuit_Misc_2")]
        public string CircuitMisc2 { get; set; }
        [Column("Circuit_Misc_3")]
        [Lib.NPoco.Column("Circuit_Misc_3")]
        public string CircuitMisc3 { get; set; }
        [Column("Circuit_Misc_4")]
        [Lib.NPoco.Column("Circuit_Misc_4")]
        public string CircuitMisc4 { get; set; }
        [Column("Circuit_Misc_5")]
        [Lib.NPoco.Column("Circuit_Misc_5")]
        public string CircuitMisc5 { get; set; }
        [Column("Circuit_Misc_6")]
        [Lib.NPoco.Column("Circuit_Misc_6")]
        public string CircuitMisc6 { get; set; }
        [Column("Circuit_Misc_7")]
        [Lib.NPoco.Column("Circuit_Misc_7")]
        public string CircuitMisc7 { get; set; }
        [Column("Circuit_Misc_8")]
        [Lib.NPoco.Column("Circuit_Misc_8")]
        public string CircuitMisc8 { get; set; }
        [Column("Circuit_Misc_9")]
        [Lib.NPoco.Column("Circuit_Misc_9")]
        public string CircuitMisc9 { get; set; }
        [Column("Circuit_Misc_10")]
        [Lib.NPoco.Column("Circuit_Misc_10")]
        public string CircuitMisc10 { get; set; }
        /// <summary>
        /// Official is a non-nullable Boolean placed between the tenth and eleventh misc columns,
        /// matching the column order in CircuitConnectivity.SchemaDef.
        /// </summary>
        [Column("Official")]
        [Lib.NPoco.Column("Official")]
        public Boolean Official { get; set; }
        [Column("Circuit_Misc_11")]
        [Lib.NPoco.Column("Circuit_Misc_11")]
        public string CircuitMisc11 { get; set; }
        [Column("Circuit_Misc_12")]
        [Lib.NPoco.Column("Circuit_Misc_12")]
        public string CircuitMisc12 { get; set; }
        [Column("Circuit_Misc_13")]
        [Lib.NPoco.Column("Circuit_Misc_13")]
        public string CircuitMisc13 { get; set; }
        [Column("Circuit_Misc_14")]
        [Lib.NPoco.Column("Circuit_Misc_14")]
        public string CircuitMisc14 { get; set; }
        [Column("Circuit_Misc_15")]
        [Lib.NPoco.Column("Circuit_Misc_15")]
        public string CircuitMisc15 { get; set; }
        [Column("Circuit_Misc_16")]
        [Lib.NPoco.Column("Circuit_Misc_16")]
        public string CircuitMisc16 { get; set; }
        [Column("Circuit_Misc_17")]
        [Lib.NPoco.Column("Circuit_Misc_17")]
        public string CircuitMisc17 { get; set; }
        [Column("Circuit_Misc_18")]
        [Lib.NPoco.Column("Circuit_Misc_18")]
        public string CircuitMisc18 { get; set; }
        [Column("Circuit_Misc_19")]
        [Lib.NPoco.Column("Circuit_Misc_19")]
        public string CircuitMisc19 { get; set; }
        [Column("Circuit_Misc_20")]
        [Lib.NPoco.Column("Circuit_Misc_20")]
        public string CircuitMisc20 { get; set; }
        /// <summary>
        /// Notes likewise falls between the twentieth and twenty-first misc columns.
        /// </summary>
        [Column("Notes")]
        [Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }
        [Column("Circuit_Misc_21")]
        [Lib.NPoco.Column("Circuit_Misc_21")]
        public string CircuitMisc21 { get; set; }
        [Column("Circuit_Misc_22")]
        [Lib.NPoco.Column("Circuit_Misc_22")]
        public string CircuitMisc22 { get; set; }
        [Column("Circuit_Misc_23")]
        [Lib.NPoco.Column("Circuit_Misc_23")]
        public string CircuitMisc23 { get; set; }
        [Column("Circuit_Misc_24")]
        [Lib.NPoco.Column("Circuit_Misc_24")]
        public string CircuitMisc24 { get; set; }
        [Column("Circuit_Misc_25")]
        [Lib.NPoco.Column("Circuit_Misc_25")]
        public string CircuitMisc25 { get; set; }
        [Column("Circuit_Misc_26")]
        [Lib.NPoco.Column("Circuit_Misc_26")]
        public string CircuitMisc26 { get; set; }
        [Column("Circuit_Misc_27")]
        [Lib.NPoco.Column("Circuit_Misc_27")]
        public string CircuitMisc27 { get; set; }
        [Column("Circuit_Misc_28")]
        [Lib.NPoco.Column("Circuit_Misc_28")]
        public string CircuitMisc28 { get; set; }
        [Column("Circuit_Misc_29")]
        [Lib.NPoco.Column("Circuit_Misc_29")]
        public string CircuitMisc29 { get; set; }
        [Column("Circuit_Misc_30")]
        [Lib.NPoco.Column("Circuit_Misc_30")]
        public string CircuitMisc30 { get; set; }
        [Column("Circuit_Misc_31")]
        [Lib.NPoco.Column("Circuit_Misc_31")]
        public string CircuitMisc31 { get; set; }
        [Column("Circuit_Misc_32")]
        [Lib.NPoco.Column("Circuit_Misc_32")]
        public string CircuitMisc32 { get; set; }
        [Column("Circuit_Misc_33")]
        [Lib.NPoco.Column("Circuit_Misc_33")]
        public string CircuitMisc33 { get; set; }
        [Column("Circuit_Misc_34")]
        [Lib.NPoco.Column("Circuit_Misc_34")]
        public string CircuitMisc34 { get; set; }
        [Column("Circuit_Misc_35")]
        [Lib.NPoco.Column("Circuit_Misc_35")]
        public string CircuitMisc35 { get; set; }
        [Column("Circuit_Misc_36")]
        [Lib.NPoco.Column("Circuit_Misc_36")]
        public string CircuitMisc36 { get; set; }
        [Column("Circuit_Misc_37")]
        [Lib.NPoco.Column("Circuit_Misc_37")]
        public string CircuitMisc37 { get; set; }
        [Column("Circuit_Misc_38")]
        [Lib.NPoco.Column("Circuit_Misc_38")]
        public string CircuitMisc38 { get; set; }
        [Column("Circuit_Misc_39")]
        [Lib.NPoco.Column("Circuit_Misc_39")]
        public string CircuitMisc39 { get; set; }
        /// <summary>
        /// Circuit_Misc_40 is the last mapped column; a property added after it needs both Column
        /// attributes to be read by both mappers.
        /// </summary>
        [Column("Circuit_Misc_40")]
        [Lib.NPoco.Column("Circuit_Misc_40")]
        public string CircuitMisc40 { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Because every property is a string or a
        /// value type, the copy shares no mutable state. For example, setting CircuitName = "B" on
        /// the copy leaves the original's CircuitName unchanged. The cast is needed because
        /// MemberwiseClone returns object.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
