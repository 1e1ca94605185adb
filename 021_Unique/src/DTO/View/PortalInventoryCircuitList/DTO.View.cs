/*
 * Maps rows of the PortalInventoryCircuitList view onto DTOBasic objects and supplies the column
 * names of the PortalInventoryCellPhone view as strings for building queries. DTOBasic pairs each
 * property with two Column attributes that carry the same column name: one from the project's
 * reflection utilities and one from the bundled NPoco library. Both mapping layers can therefore
 * resolve the same property to the same view column. Query adds no code of its own and binds
 * CommonQuery to DTOBasic. In the second namespace, SchemaDef holds each column name once as a
 * constant, and each SchemaName method returns one of those names, either bare or prefixed with
 * the view name.
 */
namespace Unique.DTO.View.PortalInventoryCircuitList
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Marked serializable and mapped with ExplicitColumns, so NPoco maps only properties that
    /// carry its Column attribute. A new property without that attribute is ignored when rows are
    /// read. Every property is a value type or a string, so nothing here blocks serialization or
    /// the shallow Copy below.
    /// </summary>
    [Serializable]

    [TableOrView("PortalInventoryCircuitList")]
    [TableName("PortalInventoryCircuitList")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// Each property repeats its column name in both attributes. If the name is changed in only
        /// one attribute, the two mapping layers read different columns, or one of them finds no
        /// matching column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// The property name drops the underscore of the view column Circuit_Name. Mapping follows
        /// the attribute string, not the property name, so renaming the property is harmless but
        /// editing the string is not.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
        [Unique.Lib.NPoco.Column("Circuit_Name")]
        public string CircuitName { get; set; }
        /// <summary>
        /// Plain Guid, not Guid?, so this property cannot hold an absent value. A newly constructed
        /// DTOBasic holds Guid.Empty here until a row is mapped onto it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CircuitTypeGUID")]
        [Unique.Lib.NPoco.Column("CircuitTypeGUID")]
        public Guid CircuitTypeGUID { get; set; }
        /// <summary>
        /// Customer_Code is the text value, and CustomerCodeGUID below is a separate nullable key.
        /// The two are independent properties, and nothing in this class keeps them consistent.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
        public string CustomerCode { get; set; }
        /// <summary>
        /// Nullable, so a row with no customer code key maps to null rather than Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }
        /// <summary>
        /// Nullable, like the customer code key, so callers must test HasValue before reading
        /// Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }
        /// <summary>
        /// Unlike OrganizationGUID below, SiteGUID is non-nullable, so a default instance holds
        /// Guid.Empty here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        /// <summary>
        /// Nullable organization key; the Organization_Path and Organization_Name text columns come
        /// from the same view row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
        /// <summary>
        /// Text column Site, mapped separately from the SiteGUID key above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        /// <summary>
        /// Property name drops the underscore of Organization_Path; the column string is what binds
        /// it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        /// <summary>
        /// The Organization_Name text is mapped independently of OrganizationGUID and may be null
        /// even when the key has a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
        /// <summary>
        /// The Circuit_Type text sits beside the CircuitTypeGUID key; the two are not cross-checked
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Type")]
        [Unique.Lib.NPoco.Column("Circuit_Type")]
        public string CircuitType { get; set; }
        /// <summary>
        /// The column string uses Local_Circuit_ID with uppercase ID, and the property keeps that
        /// casing as LocalCircuitID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Local_Circuit_ID")]
        [Unique.Lib.NPoco.Column("Local_Circuit_ID")]
        public string LocalCircuitID { get; set; }
        /// <summary>
        /// Nullable, so a circuit with no building key maps to null; Building_Name below is its
        /// text column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }
        /// <summary>
        /// Text column First_Connection_Name, mapped as a plain string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("First_Connection_Name")]
        [Unique.Lib.NPoco.Column("First_Connection_Name")]
        public string FirstConnectionName { get; set; }
        /// <summary>
        /// Nullable int, so a missing path number stays null instead of becoming 0; callers should
        /// not treat 0 as "no path".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("First_Path_Number")]
        [Unique.Lib.NPoco.Column("First_Path_Number")]
        public int? FirstPathNumber { get; set; }
        /// <summary>
        /// Floor and Room are both strings, so any text the view returns is kept unparsed.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }
        /// <summary>
        /// Nullable subscriber key; a default instance holds null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>
        /// The column is spelled TCOGuid, with a lowercase "uid", unlike the GUID suffix on the
        /// other keys. The attribute string must keep this exact spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }
        /// <summary>
        /// Free-text description column mapped as a string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Description")]
        [Unique.Lib.NPoco.Column("Circuit_Description")]
        public string CircuitDescription { get; set; }
        /// <summary>
        /// Int16 holds only -32768 to 32767. The view column must fit that range and type for the
        /// mapping to succeed, and a default instance holds 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Default_Needed_Paths")]
        [Unique.Lib.NPoco.Column("Default_Needed_Paths")]
        public Int16 DefaultNeededPaths { get; set; }
        /// <summary>
        /// Kept as a string, so priority values are not ordered numerically by this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }
        /// <summary>
        /// Bandwidth is a string, so units or formatting travel with the value and nothing here
        /// parses it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bandwidth")]
        [Unique.Lib.NPoco.Column("Bandwidth")]
        public string Bandwidth { get; set; }
        /// <summary>
        /// The generic columns Circuit_Misc_1 through Circuit_Misc_40 map to CircuitMisc1 through
        /// CircuitMisc40. The numeric suffix of the property always equals the suffix in the column
        /// string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_1")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_1")]
        public string CircuitMisc1 { get; set; }
        /// <summary>
        /// Same pattern as CircuitMisc1, with suffix 2.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_2")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_2")]
        public string CircuitMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_3")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_3")]
        public string CircuitMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_4")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_4")]
        public string CircuitMisc4 { get; set; }
        /// <summary>
        /// Suffix 5; each misc column is an independent nullable string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_5")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_5")]
        public string CircuitMisc5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_6")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_6")]
        public string CircuitMisc6 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_7")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_7")]
        public string CircuitMisc7 { get; set; }
        /// <summary>
        /// Suffix 8; the property suffix must keep matching the column suffix.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_8")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_8")]
        public string CircuitMisc8 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_9")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_9")]
        public string CircuitMisc9 { get; set; }
        /// <summary>
        /// CircuitMisc10 ends the first run of misc columns before Official.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_10")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_10")]
        public string CircuitMisc10 { get; set; }
        /// <summary>
        /// Non-nullable bool placed between Circuit_Misc_10 and Circuit_Misc_11. A default instance
        /// holds false, so false alone does not show that a row was mapped.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Official")]
        [Unique.Lib.NPoco.Column("Official")]
        public bool Official { get; set; }
        /// <summary>
        /// The misc run resumes at 11. Property order has no effect on mapping because binding goes
        /// by the attribute string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_11")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_11")]
        public string CircuitMisc11 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_12")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_12")]
        public string CircuitMisc12 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_13")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_13")]
        public string CircuitMisc13 { get; set; }
        /// <summary>
        /// Suffix 14, same string mapping as the other misc columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_14")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_14")]
        public string CircuitMisc14 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_15")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_15")]
        public string CircuitMisc15 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_16")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_16")]
        public string CircuitMisc16 { get; set; }
        /// <summary>
        /// Suffix 17, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_17")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_17")]
        public string CircuitMisc17 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_18")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_18")]
        public string CircuitMisc18 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_19")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_19")]
        public string CircuitMisc19 { get; set; }
        /// <summary>
        /// CircuitMisc20 is the last misc column before Notes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_20")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_20")]
        public string CircuitMisc20 { get; set; }
        /// <summary>
        /// Notes sits between Circuit_Misc_20 and Circuit_Misc_21 and maps to the Notes column as a
        /// plain string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }
        /// <summary>
        /// The misc run continues from 21 to 40 with no other columns in between.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_21")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_21")]
        public string CircuitMisc21 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_22")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_22")]
        public string CircuitMisc22 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_23")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_23")]
        public string CircuitMisc23 { get; set; }
        /// <summary>
        /// Suffix 24, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_24")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_24")]
        public string CircuitMisc24 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_25")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_25")]
        public string CircuitMisc25 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_26")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_26")]
        public string CircuitMisc26 { get; set; }
        /// <summary>
        /// Suffix 27, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_27")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_27")]
        public string CircuitMisc27 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_28")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_28")]
        public string CircuitMisc28 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_29")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_29")]
        public string CircuitMisc29 { get; set; }
        /// <summary>
        /// Suffix 30, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_30")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_30")]
        public string CircuitMisc30 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_31")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_31")]
        public string CircuitMisc31 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_32")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_32")]
        public string CircuitMisc32 { get; set; }
        /// <summary>
        /// Suffix 33, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_33")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_33")]
        public string CircuitMisc33 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_34")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_34")]
        public string CircuitMisc34 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_35")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_35")]
        public string CircuitMisc35 { get; set; }
        /// <summary>
        /// Suffix 36, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_36")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_36")]
        public string CircuitMisc36 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_37")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_37")]
        public string CircuitMisc37 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_38")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_38")]
        public string CircuitMisc38 { get; set; }
        /// <summary>
        /// Suffix 39, same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_39")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_39")]
        public string CircuitMisc39 { get; set; }
        /// <summary>
        /// CircuitMisc40 is the highest-numbered misc column mapped by this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_40")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_40")]
        public string CircuitMisc40 { get; set; }

        /// <summary>
        /// Returns a shallow copy through MemberwiseClone. Every property is a value type, a
        /// nullable value type or an immutable string, so the copy shares no mutable state with the
        /// original. For example, setting copy.Site = "B" leaves original.Site as "A".
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone returns object, so the cast restores the DTOBasic type. The copy is
            // made without calling any constructor.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Has an empty body, so all query behavior comes from CommonQuery, with DTOBasic as the row
    /// type it works on.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
namespace Unique.DTO.View.PortalInventoryCellPhone
{
    /// <summary>
    /// Holds each PortalInventoryCellPhone column name once as a const string. C# inlines const
    /// values into the code of every assembly that reads them, so changing a value here requires
    /// recompiling those callers.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// View name used by every SchemaName method as the prefix when a qualified name is
        /// requested.
        /// </summary>
        public const string TableOrViewName = "PortalInventoryCellPhone";

        /// <summary>
        /// Each Fd constant holds the exact column text, including underscores, for example
        /// Telephone_Number for FdTelephoneNumber.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdTelephoneNumber = "Telephone_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdCellPhoneTypeGUID = "CellPhoneTypeGUID";
        /// <summary>
        /// Sim_Number and PIN_Number keep their own casing in the column text, and the constant
        /// names drop the underscores.
        /// </summary>
        public const string FdSimNumber = "Sim_Number";
        public const string FdPINNumber = "PIN_Number";
        public const string FdVendor = "Vendor";
        public const string FdServiceProvider = "Service_Provider";
        /// <summary>
        /// Publishing_Option, like the other multi-word names, uses underscores in the column text
        /// only.
        /// </summary>
        public const string FdPublishingOption = "Publishing_Option";
        /// <summary>
        /// OrganizationGUID and SubscriberGUID have no underscore, so the constant name and the
        /// column text match apart from the Fd prefix.
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdEndUser = "End_User";
        public const string FdJobTitle = "Job_Title";
        public const string FdOrderNumber = "Order_Number";
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
        /// <summary>
        /// Cell_Phone_Install_Date follows the same naming pattern as the other multi-word columns.
        /// </summary>
        public const string FdCellPhoneInstallDate = "Cell_Phone_Install_Date";
        public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
        public const string FdTariff = "Tariff";
        /// <summary>
        /// Generic columns Cell_Misc_1 through Cell_Misc_15 map to FdCellMisc1 through
        /// FdCellMisc15, with matching suffixes.
        /// </summary>
        public const string FdCellMisc1 = "Cell_Misc_1";
        public const string FdCellMisc2 = "Cell_Misc_2";
        public const string FdCellMisc3 = "Cell_Misc_3";
        public const string FdCellMisc4 = "Cell_Misc_4";
        public const string FdCellMisc5 = "Cell_Misc_5";
        public const string FdCellMisc6 = "Cell_Misc_6";
        public const string FdCellMisc7 = "Cell_Misc_7";
        public const string FdCellMisc8 = "Cell_Misc_8";
        public const string FdCellMisc9 = "Cell_Misc_9";
        public const string FdCellMisc10 = "Cell_Misc_10";
        public const string FdCellMisc11 = "Cell_Misc_11";
        public const string FdCellMisc12 = "Cell_Misc_12";
        public const string FdCellMisc13 = "Cell_Misc_13";
        public const string FdCellMisc14 = "Cell_Misc_14";
        /// <summary>
        /// FdCellMisc15 is the last misc constant; the dated generic columns follow.
        /// </summary>
        public const string FdCellMisc15 = "Cell_Misc_15";
        /// <summary>
        /// Generic date columns Cell_Date_1 through Cell_Date_5, numbered the same way as the misc
        /// columns.
        /// </summary>
        public const string FdCellDate1 = "Cell_Date_1";
        public const string FdCellDate2 = "Cell_Date_2";
        public const string FdCellDate3 = "Cell_Date_3";
        public const string FdCellDate4 = "Cell_Date_4";
        public const string FdCellDate5 = "Cell_Date_5";
        /// <summary>
        /// The billing start and end columns form a pair; nothing here checks their order.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        /// <summary>
        /// CustomerCodeGUID is the key and Customer_Code below is the text column; they are
        /// separate constants.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        /// <summary>
        /// FdCustomerCode is the last constant and matches the last SchemaName method.
        /// </summary>
        public const string FdCustomerCode = "Customer_Code";
    }

    /// <summary>
    /// Has no fields, so an instance carries no state and any instance returns the same strings.
    /// Each Fn method reads one SchemaDef constant and returns it either alone or prefixed with the
    /// view name and a dot.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name constant through an instance method, so callers can get both the
        /// view name and the column names from the same object.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With the default false, returns "GUID"; with true, returns
        /// "PortalInventoryCellPhone.GUID". No brackets or quotes are added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdGUID;
            // The parameter defaults to false, so a call with no argument returns the bare column
            // name.
            if (includeTableName)
            {
                // Joins the view name, a dot and the column name by plain string concatenation;
                // this is the only change the flag makes.
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Telephone_Number", or "PortalInventoryCellPhone.Telephone_Number" when the flag
        /// is true.
        /// </summary>
        public string FnTelephoneNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdTelephoneNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Same shape as FnGUID, over FdSiteGUID.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellPhoneTypeGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellPhoneTypeGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Sim_Number", or the view-qualified form when the flag is true.
        /// </summary>
        public string FnSimNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdSimNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "PIN_Number", or "PortalInventoryCellPhone.PIN_Number" when qualified.
        /// </summary>
        public string FnPINNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdPINNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnVendor(bool includeTableName = false)
        {
            var fd = SchemaDef.FdVendor;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnServiceProvider(bool includeTableName = false)
        {
            var fd = SchemaDef.FdServiceProvider;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns the Publishing_Option column name, optionally prefixed.
        /// </summary>
        public string FnPublishingOption(bool includeTableName = false)
        {
            var fd = SchemaDef.FdPublishingOption;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "End_User", or the view-qualified form when the flag is true.
        /// </summary>
        public string FnEndUser(bool includeTableName = false)
        {
            var fd = SchemaDef.FdEndUser;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnJobTitle(bool includeTableName = false)
        {
            var fd = SchemaDef.FdJobTitle;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnOrderNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdOrderNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnPurchaseOrderNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdPurchaseOrderNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Cell_Phone_Install_Date", or "PortalInventoryCellPhone.Cell_Phone_Install_Date"
        /// when qualified.
        /// </summary>
        public string FnCellPhoneInstallDate(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellPhoneInstallDate;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnPurchaseTrackingNumber(bool includeTableName = false)
        {
            var fd = SchemaDef.FdPurchaseTrackingNumber;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnTariff(bool includeTableName = false)
        {
            var fd = SchemaDef.FdTariff;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Each FnCellMiscN method returns the FdCellMiscN constant with the same N, here
        /// "Cell_Misc_1".
        /// </summary>
        public string FnCellMisc1(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc1;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc2(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc2;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc3(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc3;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc4(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc4;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc5(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc5;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// FnCellMisc6 follows the same pattern, returning Cell_Misc_6 with optional qualification.
        /// </summary>
        public string FnCellMisc6(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc6;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc7(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc7;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc8(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc8;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc9(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc9;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc10(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc10;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc11(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc11;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc12(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc12;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc13(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc13;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellMisc14(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc14;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// FnCellMisc15 is the last misc accessor and matches the last misc constant.
        /// </summary>
        public string FnCellMisc15(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellMisc15;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Each FnCellDateN method returns the FdCellDateN constant with the same N, here
        /// "Cell_Date_1".
        /// </summary>
        public string FnCellDate1(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellDate1;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellDate2(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellDate2;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellDate3(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellDate3;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        public string FnCellDate4(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellDate4;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// FnCellDate5 is the last date accessor and matches FdCellDate5.
        /// </summary>
        public string FnCellDate5(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCellDate5;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Billing_Start_Date", or the view-qualified form when the flag is true.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            var fd = SchemaDef.FdBillingStartDate;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Billing_End_Date"; it is built the same way as the start date.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            var fd = SchemaDef.FdBillingEndDate;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "CustomerCodeGUID", or "PortalInventoryCellPhone.CustomerCodeGUID" when
        /// qualified.
        /// </summary>
        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCustomerCodeGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns the billing account key column, optionally prefixed.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            var fd = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }

        /// <summary>
        /// Returns "Customer_Code", or "PortalInventoryCellPhone.Customer_Code" when the flag is
        /// true. Any new column needs both a SchemaDef constant and a method built like this one.
        /// </summary>
        public string FnCustomerCode(bool includeTableName = false)
        {
            var fd = SchemaDef.FdCustomerCode;
            if (includeTableName)
            {
                fd = SchemaDef.TableOrViewName + "." + fd;
            }

            return fd;
        }
    }
}
