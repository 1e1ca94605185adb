/*
 * Maps several database views to C# so that other code can name their columns and read their rows.
 * Each view gets its own namespace. In each one, SchemaDef holds the view name and column names as
 * constants, and SchemaName turns those constants into bare or view-qualified names for building
 * SQL text. DTOBasic maps one row to typed properties through two parallel attribute sets, one
 * from NPoco and one from the program's own reflection helpers. Query binds the shared CommonQuery
 * base to that DTO. None of these types hold shared state, and calls need no set order. The
 * CALTETIXPhoneImportView namespace here declares only its column constants.
 */
namespace Unique.DTO.View.CALTETIXUserWithAddressAssoc
{
    /// <summary>
    /// Column names for the CALTETIXUserWithAddressAssoc view. The DTOBasic attributes below repeat
    /// these names as literals rather than using the constants, so renaming a column means changing
    /// it here and in both Column attributes on the matching property.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const, the C# compiler copies their values into every assembly that
        /// uses them. Changing a value here only takes effect elsewhere after those assemblies are
        /// rebuilt. The same view name also appears as a literal in the TableOrView and TableName
        /// attributes on DTOBasic, so those must be changed along with it.
        /// </summary>
        public const string TableOrViewName = "CALTETIXUserWithAddressAssoc";
        /// <summary>
        /// This is the view's own GUID column, separate from CALTETIXUserGUID and
        /// CALTETIXAddressGUID. The bare name "GUID" is generic enough to clash in any join, so
        /// qualified forms are safer in multi-view SQL.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCALTETIXUserDomainName = "CALTETIX_User_Domain_Name";
        public const string FdCALTETIXUserFirstName = "CALTETIX_User_First_Name";
        public const string FdCALTETIXUserLastName = "CALTETIX_User_Last_Name";
        /// <summary>
        /// The matching DTO property is a non-nullable bool, while the two Licensed columns further
        /// down map to bool?.
        /// </summary>
        public const string FdCALTETIXUserSyncWithPDC = "CALTETIX_User_Sync_With_PDC";
        public const string FdCALTETIXUserPhoneticFirstName = "CALTETIX_User_Phonetic_First_Name";
        public const string FdCALTETIXUserPhoneticLastName = "CALTETIX_User_Phonetic_Last_Name";
        /// <summary>
        /// The GUID-valued columns are spelled without underscores ("CALTETIXUserProfileGUID"),
        /// while the descriptive columns use underscores ("CALTETIX_User_..."). The database needs
        /// the exact spelling, so copy these constants instead of retyping the names.
        /// </summary>
        public const string FdCALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
        public const string FdCALTETIXUserAdministrator = "CALTETIX_User_Administrator";
        public const string FdCALTETIXUserLicensed = "CALTETIX_User_Licensed";
        public const string FdCALTETIXUserLicensedMailboxUser = "CALTETIX_User_Licensed_Mailbox_User";
        /// <summary>
        /// Together with CALTETIXAddressGUID below, this ties each row to one user and one address,
        /// so a user with several addresses appears in several rows.
        /// </summary>
        public const string FdCALTETIXUserGUID = "CALTETIXUserGUID";
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        /// <summary>
        /// These four flags describe the link between a user and an address, not the user or the
        /// address alone, which is why they carry the CALTETIX_User_Address_ prefix.
        /// </summary>
        public const string FdCALTETIXUserAddressIsPrimaryAddress = "CALTETIX_User_Address_Is_Primary_Address";
        public const string FdCALTETIXUserAddressIsPreferredAddress = "CALTETIX_User_Address_Is_Preferred_Address";
        public const string FdCALTETIXUserAddressIncludeInPresence = "CALTETIX_User_Address_Include_In_Presence";
        public const string FdCALTETIXUserAddressOfferCalls = "CALTETIX_User_Address_Offer_Calls";
    }

    /// <summary>
    /// Holds no fields, so every instance returns the same strings. The methods are instance
    /// methods, not static, so a caller must create a SchemaName before asking it for names.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same string as SchemaDef.TableOrViewName. The method form lets callers that
        /// only hold a SchemaName reach the view name.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// By default this returns the bare column name "GUID". With includeTableName it returns
        /// "CALTETIXUserWithAddressAssoc.GUID". The two parts are joined with a plain dot and neither is
        /// quoted or bracketed. Every Fn method below follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: FnSwitchGUID() gives "SwitchGUID", and FnSwitchGUID(true) gives
        /// "CALTETIXUserWithAddressAssoc.SwitchGUID".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdSwitchGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserDomainName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserDomainName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserFirstName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserFirstName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserLastName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserLastName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: with includeTableName true, this returns
        /// "CALTETIXUserWithAddressAssoc.CALTETIX_User_Sync_With_PDC".
        /// </summary>
        public string FnCALTETIXUserSyncWithPDC(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserSyncWithPDC;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserPhoneticFirstName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserPhoneticFirstName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserPhoneticLastName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserPhoneticLastName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserProfileGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserProfileGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAdministrator(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAdministrator;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// This column feeds the nullable CALTETIXUserLicensed property. Under SQL's three-valued
        /// logic, a filter such as this column = 0 does not match rows where the column is NULL, so
        /// NULL rows need an explicit IS NULL test.
        /// </summary>
        public string FnCALTETIXUserLicensed(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserLicensed;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserLicensedMailboxUser(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserLicensedMailboxUser;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// CALTETIXUserGUID also exists in CALTETIXUserAddresses and CALTETIXUserAddressAssocView, so a query
        /// joining those views needs the qualified form to tell the columns apart.
        /// </summary>
        public string FnCALTETIXUserGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// The bare name "CALTETIXAddressGUID" also appears in CALTETIXUserAddresses and
        /// CALTETIXStationAddressAssocView, so the qualified form is needed when any of these views
        /// are joined.
        /// </summary>
        public string FnCALTETIXAddressGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: the bare form is "CALTETIX_User_Address_Is_Primary_Address". The qualified form
        /// puts "CALTETIXUserWithAddressAssoc." in front of that exact text, with no quoting added.
        /// </summary>
        public string FnCALTETIXUserAddressIsPrimaryAddress(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIsPrimaryAddress;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressIsPreferredAddress(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIsPreferredAddress;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressIncludeInPresence(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIncludeInPresence;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressOfferCalls(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressOfferCalls;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
    }

    /// <summary>
    /// With explicit columns, only properties that carry a Column attribute are mapped. A property
    /// added without one is neither read nor written. The namespaces CALTETIXUserAddresses,
    /// CALTETIXUserAddressAssocView and CALTETIXStationAddressAssocView each declare classes named SchemaDef,
    /// SchemaName, DTOBasic and Query. Importing two of these namespaces in one file makes those
    /// short names ambiguous, so callers qualify them or use an alias.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXUserWithAddressAssoc")]
    [Unique.Lib.NPoco.TableName("CALTETIXUserWithAddressAssoc")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// Each property carries two Column attributes, one read by NPoco and one read by the
        /// program's reflection helpers. The two must name the same column, or the two mapping
        /// paths will read different columns. Of the DTOs in this file, only this class also
        /// implements GUIDField, and it is the only one with a property named GUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// The Guid properties are value types, so a newly created DTOBasic holds Guid.Empty in
        /// each of them until it is loaded or set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// String properties start as null on a new instance, so code that formats names should
        /// handle null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Domain_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Domain_Name")]
        public string CALTETIXUserDomainName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_First_Name")]
        public string CALTETIXUserFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Last_Name")]
        public string CALTETIXUserLastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Sync_With_PDC")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Sync_With_PDC")]
        public bool CALTETIXUserSyncWithPDC { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Phonetic_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_First_Name")]
        public string CALTETIXUserPhoneticFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Phonetic_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_Last_Name")]
        public string CALTETIXUserPhoneticLastName { get; set; }

        /// <summary>
        /// A non-nullable Guid. A new instance holds Guid.Empty here, as with the other Guid
        /// properties.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserProfileGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserProfileGUID")]
        public System.Guid CALTETIXUserProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Administrator")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Administrator")]
        public bool CALTETIXUserAdministrator { get; set; }

        /// <summary>
        /// This is nullable, unlike CALTETIXUserSyncWithPDC and CALTETIXUserAdministrator, so a database NULL
        /// stays distinct from false. Code reading it must handle null as a third state.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Licensed")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed")]
        public bool? CALTETIXUserLicensed { get; set; }

        /// <summary>
        /// Nullable for the same reason as CALTETIXUserLicensed: null, true and false are three
        /// separate states.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Licensed_Mailbox_User")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed_Mailbox_User")]
        public bool? CALTETIXUserLicensedMailboxUser { get; set; }

        /// <summary>
        /// This user GUID is a different column from the GUID property above, so the two must not
        /// be swapped when building lookups.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID { get; set; }

        /// <summary>
        /// Plain bool, so a new instance reads false for each of the four flags until values are
        /// loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Is_Primary_Address")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Primary_Address")]
        public bool CALTETIXUserAddressIsPrimaryAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Is_Preferred_Address")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Preferred_Address")]
        public bool CALTETIXUserAddressIsPreferredAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Include_In_Presence")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Include_In_Presence")]
        public bool CALTETIXUserAddressIncludeInPresence { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Offer_Calls")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Offer_Calls")]
        public bool CALTETIXUserAddressOfferCalls { get; set; }



        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or a string,
        /// and strings are immutable, so changing a property on the copy leaves the original
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
                        return (DTOBasic)this.MemberwiseClone();
            
        }

    }

    /// <summary>
    /// Has no members of its own, so all of its behavior comes from CommonQuery. The generic
    /// argument ties it to the DTOBasic in this namespace, not to a DTOBasic from a sibling
    /// namespace.
    /// </summary>
    public class Query
        : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}

namespace Unique.DTO.View.CALTETIXUserAddresses
{
    /// <summary>
    /// Column names for the CALTETIXUserAddresses view. The name columns here are
    /// "CALTETIX_Address_FirstName" and "CALTETIX_Address_LastName" with no underscore before Name.
    /// CALTETIXPhoneImportView spells them "CALTETIX_Address_First_Name" and "CALTETIX_Address_Last_Name". A
    /// constant from one view cannot be reused for the other.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This const is also copied into calling assemblies at compile time, and the same name is
        /// repeated as a literal in this namespace's DTO attributes.
        /// </summary>
        public const string TableOrViewName = "CALTETIXUserAddresses";
        /// <summary>
        /// This view has no GUID column of its own. Its rows are tied to a user and an address only
        /// through this column and CALTETIXAddressGUID.
        /// </summary>
        public const string FdCALTETIXUserGUID = "CALTETIXUserGUID";
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        /// <summary>
        /// Mapped to a string property, so the number is kept and compared as text, not as a
        /// numeric value.
        /// </summary>
        public const string FdCALTETIXAddressNumber = "CALTETIX_Address_Number";
        public const string FdCALTETIXAddressFirstName = "CALTETIX_Address_FirstName";
        public const string FdCALTETIXAddressLastName = "CALTETIX_Address_LastName";
        public const string FdCALTETIXAddressType = "CALTETIX_Address_Type";
        public const string FdCALTETIXAddressMailboxName = "CALTETIX_Address_Mailbox_Name";
        /// <summary>
        /// "CALTETIX_Address_Primary" is a property of the address itself. The user-address link
        /// flag in the other views is a different column,
        /// "CALTETIX_User_Address_Is_Primary_Address".
        /// </summary>
        public const string FdCALTETIXAddressPrimary = "CALTETIX_Address_Primary";
        public const string FdCALTETIXAddressCategory = "CALTETIX_Address_Category";
        public const string FdCALTETIXAddressBehavior = "CALTETIX_Address_Behavior";
        public const string FdCALTETIXAddressShowInPhonebook = "CALTETIX_Address_Show_In_Phonebook";
        public const string FdCALTETIXAddressAwareInIVR = "CALTETIX_Address_Aware_In_IVR";
        public const string FdCALTETIXAddressAAPermissions = "CALTETIX_Address_AA_Permissions";
        public const string FdCALTETIXAddressRecordingType = "CALTETIX_Address_Recording_Type";
        public const string FdCALTETIXAddressAssigned = "CALTETIX_Address_Assigned";
    }

    /// <summary>
    /// Stateless, like its counterpart in CALTETIXUserWithAddressAssoc. Each method returns either
    /// the constant alone or the constant prefixed with "CALTETIXUserAddresses.".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Qualified form example: "CALTETIXUserAddresses.CALTETIXUserGUID". Use it when this view is joined
        /// to another view that also has CALTETIXUserGUID.
        /// </summary>
        public string FnCALTETIXUserGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressNumber(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressNumber;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: FnCALTETIXAddressFirstName() gives "CALTETIX_Address_FirstName", which has no
        /// underscore between First and Name.
        /// </summary>
        public string FnCALTETIXAddressFirstName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressFirstName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressLastName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressLastName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressType(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressType;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressMailboxName(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressMailboxName;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: FnCALTETIXAddressPrimary(true) gives
        /// "CALTETIXUserAddresses.CALTETIX_Address_Primary".
        /// </summary>
        public string FnCALTETIXAddressPrimary(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressPrimary;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressCategory(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressCategory;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressBehavior(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressBehavior;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressShowInPhonebook(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressShowInPhonebook;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressAwareInIVR(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressAwareInIVR;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressAAPermissions(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressAAPermissions;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressRecordingType(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressRecordingType;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressAssigned(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressAssigned;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
    }

    /// <summary>
    /// Implements only IDTOBase and has no GUID property. A row is identified only by its
    /// CALTETIXUserGUID and CALTETIXAddressGUID values.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXUserAddresses")]
    [Unique.Lib.NPoco.TableName("CALTETIXUserAddresses")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID { get; set; }

        /// <summary>
        /// Held as a string, so equality checks against CALTETIX_Address_Number from the other
        /// views compare text exactly.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Number")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Number")]
        public string CALTETIXAddressNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_FirstName")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_FirstName")]
        public string CALTETIXAddressFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_LastName")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_LastName")]
        public string CALTETIXAddressLastName { get; set; }

        /// <summary>
        /// CALTETIXAddressType, CALTETIXAddressCategory, CALTETIXAddressBehavior, CALTETIXAddressAAPermissions and
        /// CALTETIXAddressRecordingType are mapped as plain int with no conversion in this class. Their
        /// meanings are defined elsewhere. These are non-nullable, unlike the int? in
        /// CALTETIXStationAddressAssocView.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Type")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Type")]
        public int CALTETIXAddressType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Mailbox_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIXAddressMailboxName { get; set; }

        /// <summary>
        /// A non-nullable bool, so a new instance reads false until loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Primary")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Primary")]
        public bool CALTETIXAddressPrimary { get; set; }

        /// <summary>
        /// A non-nullable int, so a new instance holds 0 here and in the other int columns. That 0
        /// cannot be told apart from a stored 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Category")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Category")]
        public int CALTETIXAddressCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Behavior")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Behavior")]
        public int CALTETIXAddressBehavior { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Show_In_Phonebook")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Show_In_Phonebook")]
        public bool CALTETIXAddressShowInPhonebook { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Aware_In_IVR")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Aware_In_IVR")]
        public bool CALTETIXAddressAwareInIVR { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_AA_Permissions")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_AA_Permissions")]
        public int CALTETIXAddressAAPermissions { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Recording_Type")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Recording_Type")]
        public int CALTETIXAddressRecordingType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Assigned")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Assigned")]
        public bool CALTETIXAddressAssigned { get; set; }



        /// <summary>
        /// A shallow copy, like the other Copy methods. Every member is a value type or an
        /// immutable string, so the copy can be changed without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
                        return (DTOBasic)this.MemberwiseClone();
            
        }

    }

    /// <summary>
    /// Binds CommonQuery to the CALTETIXUserAddresses DTOBasic and adds nothing to it.
    /// </summary>
    public class Query
        : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}

namespace Unique.DTO.View.CALTETIXUserAddressAssocView
{
    /// <summary>
    /// Column names for CALTETIXUserAddressAssocView. Unlike CALTETIXUserWithAddressAssoc, this view exposes
    /// the address only by CALTETIX_Address_Number and has no CALTETIXAddressGUID. A join from here to an
    /// address GUID has to go through the number.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Unlike the other view names in this file, this one ends in "View", and it must be used
        /// exactly as spelled.
        /// </summary>
        public const string TableOrViewName = "CALTETIXUserAddressAssocView";
        public const string FdCALTETIXUserGUID = "CALTETIXUserGUID";
        /// <summary>
        /// This is the only address column in this view, so matching its rows to an address relies
        /// on comparing this text value.
        /// </summary>
        public const string FdCALTETIXAddressNumber = "CALTETIX_Address_Number";
        public const string FdCALTETIXUserAddressIsPrimaryAddress = "CALTETIX_User_Address_Is_Primary_Address";
        public const string FdCALTETIXUserAddressIsPreferredAddress = "CALTETIX_User_Address_Is_Preferred_Address";
        public const string FdCALTETIXUserAddressIncludeInPresence = "CALTETIX_User_Address_Include_In_Presence";
        public const string FdCALTETIXUserAddressOfferCalls = "CALTETIX_User_Address_Offer_Calls";
    }

    /// <summary>
    /// Stateless helper. The qualified forms carry the prefix "CALTETIXUserAddressAssocView.".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Example: FnCALTETIXUserGUID(true) gives "CALTETIXUserAddressAssocView.CALTETIXUserGUID".
        /// </summary>
        public string FnCALTETIXUserGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Qualified form example: "CALTETIXUserAddressAssocView.CALTETIX_Address_Number". The same bare
        /// column name also exists in CALTETIXUserAddresses and CALTETIXStationAddressAssocView.
        /// </summary>
        public string FnCALTETIXAddressNumber(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressNumber;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// The four flag columns share their names with CALTETIXUserWithAddressAssoc, so a join of the
        /// two views needs the qualified forms.
        /// </summary>
        public string FnCALTETIXUserAddressIsPrimaryAddress(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIsPrimaryAddress;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressIsPreferredAddress(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIsPreferredAddress;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressIncludeInPresence(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressIncludeInPresence;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXUserAddressOfferCalls(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXUserAddressOfferCalls;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
    }

    /// <summary>
    /// Implements only IDTOBase. Its properties are one Guid, one string and four non-nullable
    /// bools.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXUserAddressAssocView")]
    [Unique.Lib.NPoco.TableName("CALTETIXUserAddressAssocView")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID { get; set; }

        /// <summary>
        /// Stored as a string. Any join that goes through this number compares text, not numbers.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Number")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Number")]
        public string CALTETIXAddressNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Is_Primary_Address")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Primary_Address")]
        public bool CALTETIXUserAddressIsPrimaryAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Is_Preferred_Address")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Preferred_Address")]
        public bool CALTETIXUserAddressIsPreferredAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Include_In_Presence")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Include_In_Presence")]
        public bool CALTETIXUserAddressIncludeInPresence { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Address_Offer_Calls")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Offer_Calls")]
        public bool CALTETIXUserAddressOfferCalls { get; set; }



        /// <summary>
        /// A shallow copy that shares nothing mutable with the original, because all members are
        /// value types or strings.
        /// </summary>
        public DTOBasic Copy()
        {
                        return (DTOBasic)this.MemberwiseClone();
            
        }

    }

    /// <summary>
    /// Binds CommonQuery to this namespace's DTOBasic and has an empty body.
    /// </summary>
    public class Query
        : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}

namespace Unique.DTO.View.CALTETIXStationAddressAssocView
{
    /// <summary>
    /// Column names for CALTETIXStationAddressAssocView. The station-to-address flags use the
    /// CALTETIX_Station_Address_ prefix and are not interchangeable with the CALTETIX_User_Address_ columns
    /// of the user views.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This view links stations to addresses, keyed by CALTETIXStationGUID instead of a user
        /// GUID.
        /// </summary>
        public const string TableOrViewName = "CALTETIXStationAddressAssocView";
        public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        public const string FdCALTETIXAddressNumber = "CALTETIX_Address_Number";
        /// <summary>
        /// These flags describe the station-address link. A column with a similar meaning in the
        /// user views has a different name and cannot be swapped in.
        /// </summary>
        public const string FdCALTETIXStationAddressIsPrimaryAddress = "CALTETIX_Station_Address_Is_Primary_Address";
        public const string FdCALTETIXStationAddressIsOwner = "CALTETIX_Station_Address_Is_Owner";
        public const string FdCALTETIXStationAddressDoNotDisturb = "CALTETIX_Station_Address_Do_Not_Disturb";
        public const string FdCALTETIXStationAddressMessageWaiting = "CALTETIX_Station_Address_Message_Waiting";
        /// <summary>
        /// The only column in this view mapped to a nullable numeric type (int?).
        /// </summary>
        public const string FdCALTETIXStationAddressGroupPriority = "CALTETIX_Station_Address_Group_Priority";
    }

    /// <summary>
    /// Stateless helper. The qualified forms carry the prefix "CALTETIXStationAddressAssocView.".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Qualified form example: "CALTETIXStationAddressAssocView.CALTETIXStationGUID".
        /// </summary>
        public string FnCALTETIXStationGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXAddressGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressGUID;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// CALTETIX_Address_Number here has the same bare name as in CALTETIXUserAddresses and
        /// CALTETIXUserAddressAssocView. Qualify it in any query that joins those views.
        /// </summary>
        public string FnCALTETIXAddressNumber(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXAddressNumber;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXStationAddressIsPrimaryAddress(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationAddressIsPrimaryAddress;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        /// <summary>
        /// Example: FnCALTETIXStationAddressIsOwner(true) gives
        /// "CALTETIXStationAddressAssocView.CALTETIX_Station_Address_Is_Owner".
        /// </summary>
        public string FnCALTETIXStationAddressIsOwner(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationAddressIsOwner;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXStationAddressDoNotDisturb(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationAddressDoNotDisturb;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXStationAddressMessageWaiting(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationAddressMessageWaiting;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
        public string FnCALTETIXStationAddressGroupPriority(bool includeTableName = false)
        {
            var r = SchemaDef.FdCALTETIXStationAddressGroupPriority;
            if (includeTableName) {
                r = SchemaDef.TableOrViewName + "." + r;
            }
            return r;
        }
    }

    /// <summary>
    /// Rows carry both CALTETIXAddressGUID and CALTETIX_Address_Number, so they can be joined to the user
    /// views by either column.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXStationAddressAssocView")]
    [Unique.Lib.NPoco.TableName("CALTETIXStationAddressAssocView")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        /// <summary>
        /// A non-nullable Guid. A new instance holds Guid.Empty here until a row is loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXStationGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXStationGUID")]
        public System.Guid CALTETIXStationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Number")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Number")]
        public string CALTETIXAddressNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Address_Is_Primary_Address")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Is_Primary_Address")]
        public bool CALTETIXStationAddressIsPrimaryAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Address_Is_Owner")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Is_Owner")]
        public bool CALTETIXStationAddressIsOwner { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Address_Do_Not_Disturb")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Do_Not_Disturb")]
        public bool CALTETIXStationAddressDoNotDisturb { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Address_Message_Waiting")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Message_Waiting")]
        public bool CALTETIXStationAddressMessageWaiting { get; set; }

        /// <summary>
        /// Nullable, so null and 0 are different values. Code that sorts or compares by this
        /// priority must decide where null goes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Address_Group_Priority")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Group_Priority")]
        public int? CALTETIXStationAddressGroupPriority { get; set; }



        /// <summary>
        /// A shallow copy. The members are value types, nullable value types and strings, so the
        /// copy shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
                        return (DTOBasic)this.MemberwiseClone();
            
        }

    }

    /// <summary>
    /// Binds CommonQuery to the station-address DTOBasic and adds no members.
    /// </summary>
    public class Query
        : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}

namespace Unique.DTO.View.CALTETIXPhoneImportView
{
    /// <summary>
    /// Column names for CALTETIXPhoneImportView. Most of these names use words separated by underscores,
    /// such as "CALTETIX_Address_First_Name", and differ from the CALTETIXUserAddresses spellings for similar
    /// data. Copy names from this class when writing SQL against this view.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Like the other view names here, this const is copied into calling assemblies at compile
        /// time.
        /// </summary>
        public const string TableOrViewName = "CALTETIXPhoneImportView";
        /// <summary>
        /// "GUID" has the same bare name as the GUID column in CALTETIXUserWithAddressAssoc. Qualify it
        /// when the two views meet in one query.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// These names hold only the column names, with no information about the data format. The
        /// matching values must be read and checked elsewhere.
        /// </summary>
        public const string FdSetTemplateName = "Set_Template_Name";
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        /// <summary>
        /// Only the column name is fixed here. Nothing in this class checks or normalizes how the
        /// MAC address value is formatted.
        /// </summary>
        public const string FdMACAddress = "MAC_Address";
        /// <summary>
        /// Button_Number and Is_Primary have no CALTETIX_ prefix, unlike most columns in these views.
        /// Use the exact spelling from this constant.
        /// </summary>
        public const string FdButtonNumber = "Button_Number";
        /// <summary>
        /// "Is_Primary" is yet another primary flag, next to "CALTETIX_Address_Primary" and the
        /// "..._Is_Primary_Address" link columns, so pick the one that belongs to this view.
        /// </summary>
        public const string FdIsPrimary = "Is_Primary";
        /// <summary>
        /// Spelled with an underscore before Name, unlike "CALTETIX_Address_FirstName" in
        /// CALTETIXUserAddresses.
        /// </summary>
        public const string FdCALTETIXAddressFirstName = "CALTETIX_Address_First_Name";
        public const string FdCALTETIXAddressLastName = "CALTETIX_Address_Last_Name";
        public const string FdCALTETIXAddressMailboxName = "CALTETIX_Address_Mailbox_Name";
        /// <summary>
        /// The port, station name and device name columns use the CALTETIX_ prefix without an
        /// Address or User segment.
        /// </summary>
        public const string FdCALTETIXPort = "CALTETIX_Port";
        public const string FdCALTETIXStationName = "CALTETIX_Station_Name";
        public const string FdCALTETIXDeviceName = "CALTETIX_Device_Name";
    }

}
