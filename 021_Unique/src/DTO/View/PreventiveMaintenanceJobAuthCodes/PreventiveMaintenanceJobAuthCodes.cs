/*
 * Describes the columns of the PreventiveMaintenanceJobAuthCodes table or view, so that code
 * elsewhere can name them and read or write rows as objects. SchemaDef holds each name once, as a
 * constant. SchemaName turns those constants into column names, with or without the table prefix,
 * for building queries. DTOBasic holds one row; its table and column attributes point back at the
 * same constants, so a name is changed in one place only. Query binds CommonQuery to DTOBasic and
 * adds nothing, so whatever querying it offers comes from that base class.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobAuthCodes {
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    /// <summary>
    /// The constants are the real database names that every attribute and SchemaName method in this
    /// namespace reads. Because they are const, the C# compiler copies their values into any other
    /// assembly that uses them, so after a change that assembly must be rebuilt to see the new
    /// name.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// Used both by the class-level table attributes on DTOBasic and as the optional prefix
        /// that SchemaName adds.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobAuthCodes";

        /// <summary>
        /// Column names do not always match property names; FdFirstName is "First_Name" while the
        /// property is FirstName. Renaming a property therefore leaves the mapping alone, but
        /// editing a constant changes the column that property is bound to.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdClassOfService = "ClassOfService";
        public const string FdClassOfRestriction = "ClassOfRestriction";
        public const string FdSwitchCOS = "SwitchCOS";
        public const string FdSwitchCOR = "SwitchCOR";
        public const string FdBillingAccount = "BillingAccount";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdAuthorizationCode = "Authorization_Code";
        public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
        public const string FdExpirationDate = "Expiration_Date";
        public const string FdMiscellaneous1 = "Miscellaneous_1";
        public const string FdMiscellaneous2 = "Miscellaneous_2";
        public const string FdMiscellaneous3 = "Miscellaneous_3";
        public const string FdMiscellaneous4 = "Miscellaneous_4";
        public const string FdMiscellaneous5 = "Miscellaneous_5";
        public const string FdSentToSwitch = "Sent_To_Switch";
        public const string FdWithdrawFromSwitch = "Withdraw_From_Switch";
    }

    /// <summary>
    /// The methods keep no state, so any instance gives the same results. Each method returns the
    /// bare column name, or the name with "PreventiveMaintenanceJobAuthCodes." in front when
    /// includeTableName is true, which a query needs when another table in a join has a column of
    /// the same name.
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// Example: FnGUID() returns "GUID", and FnGUID(true) returns
        /// "PreventiveMaintenanceJobAuthCodes.GUID". Every method below follows this pattern with
        /// its own constant.
        /// </summary>
        public string FnGUID(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdGUID}"; }
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdPreventiveMaintenanceJobGUID}"; }
        public string FnOrganizationName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdOrganizationName}"; }
        public string FnSwitchName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSwitchName}"; }
        public string FnClassOfService(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdClassOfService}"; }
        public string FnClassOfRestriction(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdClassOfRestriction}"; }
        public string FnSwitchCOS(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSwitchCOS}"; }
        public string FnSwitchCOR(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSwitchCOR}"; }
        public string FnBillingAccount(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdBillingAccount}"; }
        public string FnFirstName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdFirstName}"; }
        public string FnLastName(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdLastName}"; }
        public string FnAuthorizationCode(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdAuthorizationCode}"; }
        public string FnMonthsBeforeReuse(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMonthsBeforeReuse}"; }
        public string FnExpirationDate(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdExpirationDate}"; }
        public string FnMiscellaneous1(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMiscellaneous1}"; }
        public string FnMiscellaneous2(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMiscellaneous2}"; }
        public string FnMiscellaneous3(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMiscellaneous3}"; }
        public string FnMiscellaneous4(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMiscellaneous4}"; }
        public string FnMiscellaneous5(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdMiscellaneous5}"; }
        public string FnSentToSwitch(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdSentToSwitch}"; }
        public string FnWithdrawFromSwitch(bool includeTableName= false) { return $"{(includeTableName ? $"{SchemaDef.TableOrViewName}." : "")}{SchemaDef.FdWithdrawFromSwitch}"; }
    }

    /// <summary>
    /// One row of the table or view. TableOrView and TableName both take the same constant, one for
    /// each of the two attribute sets that are imported. ExplicitColumns makes the NPoco mapping
    /// use only the properties that carry its Column attribute, so a property added without one is
    /// neither loaded nor saved.
    /// </summary>
    [System.Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {

        /// <summary>
        /// Both Column attributes are fully qualified because both namespaces are imported and each
        /// declares a Column type, so the plain name would not compile. The two attributes must
        /// name the same column, which is why both read the same constant.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Both Guid properties are non-nullable. The other properties use nullable types or
        /// strings, so a null in their columns can be held as null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
        public string SwitchName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfService)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdClassOfService)]
        public string ClassOfService { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfRestriction)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdClassOfRestriction)]
        public string ClassOfRestriction { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchCOS)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchCOS)]
        public string SwitchCOS { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchCOR)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchCOR)]
        public string SwitchCOR { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccount)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccount)]
        public string BillingAccount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        public string LastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAuthorizationCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAuthorizationCode)]
        public string AuthorizationCode { get; set; }

        /// <summary>
        /// Nullable, so "no value" stays null and does not become 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMonthsBeforeReuse)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMonthsBeforeReuse)]
        public int? MonthsBeforeReuse { get; set; }

        /// <summary>
        /// Nullable DateTime, so a row with no expiration date is held as null and not as a default
        /// date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExpirationDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExpirationDate)]
        public System.DateTime? ExpirationDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMiscellaneous1)]
        public string Miscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMiscellaneous2)]
        public string Miscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMiscellaneous3)]
        public string Miscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMiscellaneous4)]
        public string Miscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMiscellaneous5)]
        public string Miscellaneous5 { get; set; }

        /// <summary>
        /// bool? gives three states: true, false, or null when the column has no value. Code that
        /// reads it has to handle null as well as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSentToSwitch)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSentToSwitch)]
        public bool? SentToSwitch { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWithdrawFromSwitch)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdWithdrawFromSwitch)]
        public bool? WithdrawFromSwitch { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so changing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Has no members of its own; every call on it goes to CommonQuery with DTOBasic as the row
    /// type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
}
