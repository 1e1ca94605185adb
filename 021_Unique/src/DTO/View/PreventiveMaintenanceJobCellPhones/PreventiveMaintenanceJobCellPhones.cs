/*
 * Describes the columns of the PreventiveMaintenanceJobCellPhones table or view with the same four
 * types as the other DTO namespaces. SchemaDef holds each column name once as a constant.
 * SchemaName builds column names from those constants, with or without the table prefix, for query
 * text. DTOBasic is a single row whose table and column attributes read the same constants, so the
 * mapping and the query names cannot drift apart. Query binds CommonQuery to this DTOBasic. The
 * class names repeat those in other DTO namespaces, so code that imports more than one of these
 * namespaces has to qualify the names or alias them.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobCellPhones {
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    /// <summary>
    /// Every name the mapping and the queries use is declared here once. These are const values, so
    /// any other assembly that uses them holds copied values and must be rebuilt after a change.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// Used by both class-level table attributes on DTOBasic and as the prefix in SchemaName.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobCellPhones";

        /// <summary>
        /// Most database names have underscores that the property names do not have; for example,
        /// FdTelephoneNumber is "Telephone_Number" and maps the TelephoneNumber property. The
        /// constant decides the column, not the property name.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        /// <summary>
        /// Telephone, SIM and PIN numbers are kept as strings and not as numbers, so leading zeros
        /// and any formatting characters stay exactly as stored.
        /// </summary>
        public const string FdTelephoneNumber = "Telephone_Number";
        public const string FdSimNumber = "Sim_Number";
        public const string FdPINNumber = "PIN_Number";
        public const string FdVendor = "Vendor";
        public const string FdServiceProvider = "Service_Provider";
        public const string FdPublishingOption = "Publishing_Option";
        public const string FdJobTitle = "Job_Title";
        public const string FdOrderNumber = "Order_Number";
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
        public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
        public const string FdTariff = "Tariff";
        public const string FdCellMisc1 = "Cell_Misc_1";
        public const string FdCellMisc2 = "Cell_Misc_2";
        public const string FdCellMisc3 = "Cell_Misc_3";
        public const string FdCellMisc4 = "Cell_Misc_4";
        public const string FdCellMisc5 = "Cell_Misc_5";
        public const string FdCellMisc6 = "Cell_Misc_6";
        public const string FdCellMisc7 = "Cell_Misc_7";
        public const string FdCellMisc9 = "Cell_Misc_9";
        public const string FdCellMisc10 = "Cell_Misc_10";
        public const string FdCellMisc11 = "Cell_Misc_11";
        public const string FdCellMisc12 = "Cell_Misc_12";
        public const string FdCellMisc13 = "Cell_Misc_13";
        public const string FdCellMisc14 = "Cell_Misc_14";
        public const string FdCellMisc15 = "Cell_Misc_15";
        public const string FdCellDate1 = "Cell_Date_1";
        public const string FdCellDate2 = "Cell_Date_2";
        public const string FdCellDate3 = "Cell_Date_3";
        public const string FdCellDate4 = "Cell_Date_4";
        public const string FdCellDate5 = "Cell_Date_5";
        /// <summary>
        /// End user, site and organization are held as plain text here, unlike Vendor and
        /// ServiceProvider, which are held as Guid values.
        /// </summary>
        public const string FdEndUser = "End_User";
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdCellPhoneType = "Cell_Phone_Type";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
    }

    /// <summary>
    /// The methods read no instance state, so any instance returns the same strings. Each method
    /// returns the bare column name by default, or the name prefixed with
    /// "PreventiveMaintenanceJobCellPhones." when includeTableName is true, so that a column can be
    /// told apart from a same-named column of a joined table such as First_Name or
    /// Organization_Name.
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// Example: FnGUID() gives "GUID"; FnGUID(true) gives
        /// "PreventiveMaintenanceJobCellPhones.GUID". Every method below follows this pattern with
        /// its own constant.
        /// </summary>
        public string FnGUID(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdGUID}"; }
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPreventiveMaintenanceJobGUID}"; }
        public string FnTelephoneNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdTelephoneNumber}"; }
        public string FnSimNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSimNumber}"; }
        public string FnPINNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPINNumber}"; }
        public string FnVendor(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdVendor}"; }
        public string FnServiceProvider(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdServiceProvider}"; }
        public string FnPublishingOption(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPublishingOption}"; }
        public string FnJobTitle(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdJobTitle}"; }
        public string FnOrderNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdOrderNumber}"; }
        public string FnPurchaseOrderNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPurchaseOrderNumber}"; }
        public string FnPurchaseTrackingNumber(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPurchaseTrackingNumber}"; }
        public string FnTariff(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdTariff}"; }
        /// <summary>
        /// Each method returns exactly its own constant, so FnCellMisc1(true) gives
        /// "PreventiveMaintenanceJobCellPhones.Cell_Misc_1".
        /// </summary>
        public string FnCellMisc1(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc1}"; }
        public string FnCellMisc2(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc2}"; }
        public string FnCellMisc3(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc3}"; }
        public string FnCellMisc4(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc4}"; }
        public string FnCellMisc5(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc5}"; }
        public string FnCellMisc6(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc6}"; }
        public string FnCellMisc7(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc7}"; }
        public string FnCellMisc9(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc9}"; }
        public string FnCellMisc10(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc10}"; }
        public string FnCellMisc11(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc11}"; }
        public string FnCellMisc12(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc12}"; }
        public string FnCellMisc13(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc13}"; }
        public string FnCellMisc14(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc14}"; }
        public string FnCellMisc15(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellMisc15}"; }
        /// <summary>
        /// The date columns follow the same pattern: FnCellDate1() gives "Cell_Date_1".
        /// </summary>
        public string FnCellDate1(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellDate1}"; }
        public string FnCellDate2(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellDate2}"; }
        public string FnCellDate3(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellDate3}"; }
        public string FnCellDate4(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellDate4}"; }
        public string FnCellDate5(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellDate5}"; }
        public string FnEndUser(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdEndUser}"; }
        public string FnSite(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSite}"; }
        public string FnOrganizationName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdOrganizationName}"; }
        public string FnCellPhoneType(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdCellPhoneType}"; }
        public string FnFirstName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdFirstName}"; }
        /// <summary>
        /// FnLastName(true) gives "PreventiveMaintenanceJobCellPhones.Last_Name"; without the flag
        /// it gives "Last_Name", which would match a Last_Name column in any joined table.
        /// </summary>
        public string FnLastName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdLastName}"; }
    }

    /// <summary>
    /// One row of the table or view, serializable. TableOrView and TableName serve the two
    /// attribute sets that are imported, and both get the same table name. With ExplicitColumns,
    /// the NPoco mapping uses only the properties that carry its Column attribute, so every new
    /// property needs that attribute with a SchemaDef constant to be read or written.
    /// </summary>
    [System.Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {

        /// <summary>
        /// Each property carries two Column attributes, fully qualified because both imported
        /// namespaces declare a Column type and the plain name would not compile. Both must give
        /// the same column name, which is why both read the same constant.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Both Guid properties here are non-nullable, while Vendor and ServiceProvider below are
        /// Guid?; a null can only be held in the nullable ones.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTelephoneNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTelephoneNumber)]
        public string TelephoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSimNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSimNumber)]
        public string SimNumber { get; set; }

        /// <summary>
        /// A string like the other number fields, so the exact stored characters are kept.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPINNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPINNumber)]
        public string PINNumber { get; set; }

        /// <summary>
        /// Nullable Guid values, not names; a row with no vendor or service provider holds null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendor)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendor)]
        public System.Guid? Vendor { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdServiceProvider)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdServiceProvider)]
        public System.Guid? ServiceProvider { get; set; }

        /// <summary>
        /// A non-nullable byte, so it can hold only 0 to 255. A newly created DTOBasic has 0 here
        /// until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishingOption)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishingOption)]
        public byte PublishingOption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobTitle)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdJobTitle)]
        public string JobTitle { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrderNumber)]
        public string OrderNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPurchaseOrderNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPurchaseOrderNumber)]
        public string PurchaseOrderNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPurchaseTrackingNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPurchaseTrackingNumber)]
        public string PurchaseTrackingNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTariff)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTariff)]
        public string Tariff { get; set; }

        /// <summary>
        /// The misc columns are free-text strings, each bound one to one to its own constant. The
        /// property name and the constant name always carry the same number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc1)]
        public string CellMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc2)]
        public string CellMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc3)]
        public string CellMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc4)]
        public string CellMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc5)]
        public string CellMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc6)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc6)]
        public string CellMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc7)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc7)]
        public string CellMisc7 { get; set; }

        /// <summary>
        /// Bound to FdCellMisc9; the number in each property name matches the number in its
        /// constant, so the mapping follows the constants as they are declared.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc9)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc9)]
        public string CellMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc10)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc10)]
        public string CellMisc10 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc11)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc11)]
        public string CellMisc11 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc12)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc12)]
        public string CellMisc12 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc13)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc13)]
        public string CellMisc13 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc14)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc14)]
        public string CellMisc14 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc15)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc15)]
        public string CellMisc15 { get; set; }

        /// <summary>
        /// The date columns are nullable DateTime values, so a row with no date keeps null and does
        /// not get a default date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellDate1)]
        public System.DateTime? CellDate1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellDate2)]
        public System.DateTime? CellDate2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellDate3)]
        public System.DateTime? CellDate3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellDate4)]
        public System.DateTime? CellDate4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellDate5)]
        public System.DateTime? CellDate5 { get; set; }

        /// <summary>
        /// Plain text, like Site and OrganizationName below, so whatever the column holds comes
        /// through as a string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEndUser)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
        public string EndUser { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }

        /// <summary>
        /// A string, unlike PublishingOption, so any value the column holds is kept as text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellPhoneType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCellPhoneType)]
        public string CellPhoneType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        /// <summary>
        /// The last mapped property. Its column name "Last_Name" is shared with other DTO views, so
        /// queries over joins should use FnLastName(true).
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        public string LastName { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so setting properties on the copy leaves the original
        /// unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares nothing itself; all behaviour comes from CommonQuery with this namespace's DTOBasic
    /// as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
}
