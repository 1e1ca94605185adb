/*
 * Defines the As5300PhoneBookLookup view's name and column names in two places. SchemaDef holds
 * them once as constants, which the DTOBasic attributes read. SchemaName holds them again as
 * instance methods that return each name either bare or qualified with the view name. The two
 * classes keep separate literals for the same names, so a column rename must update both, plus the
 * matching attributes.
 */
#region Using Directives

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.As5300PhoneBookLookup {
    /// <summary>
    /// Database names mix styles: Directory_Number and Set_Misc_1 use underscores, while SiteGUID
    /// and BuildingGUID do not. The values therefore cannot be derived from the member names.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// The view name is spelled As5300 with a lowercase s. The prefix literal in each
        /// SchemaName method below uses the same spelling and must stay identical to it.
        /// </summary>
        public const string TableOrViewName = "As5300PhoneBookLookup";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPersonnel = "Personnel";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdRoom = "Room";
        public const string FdPublishing = "Publishing";
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdSetMisc5 = "Set_Misc_5";

    }

    /// <summary>
    /// SchemaName has no state, but its members are instance methods, so an instance is needed
    /// before any name can be read.
    /// </summary>
    public class SchemaName {    
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "As5300PhoneBookLookup.GUID". The
        /// default is always the bare name, and the qualified form is joined with a single dot.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string result = "GUID"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnSiteGUID(bool includeTableName = false) { string result = "SiteGUID"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnOrganizationGUID(bool includeTableName = false) { string result = "OrganizationGUID"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnDirectoryNumber(bool includeTableName = false) { string result = "Directory_Number"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnPersonnel(bool includeTableName = false) { string result = "Personnel"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnBuildingGUID(bool includeTableName = false) { string result = "BuildingGUID"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnRoom(bool includeTableName = false) { string result = "Room"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        /// <summary>
        /// FnPublishing(true) returns "As5300PhoneBookLookup.Publishing". It uses the same prefix
        /// text as every other method in this class.
        /// </summary>
        public string FnPublishing(bool includeTableName = false) { string result = "Publishing"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        /// <summary>
        /// The five Set_Misc methods differ only in their trailing digit, 1 through 5. Each one
        /// must match the SchemaDef constant with the same number.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false) { string result = "Set_Misc_1"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnSetMisc2(bool includeTableName = false) { string result = "Set_Misc_2"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnSetMisc3(bool includeTableName = false) { string result = "Set_Misc_3"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnSetMisc4(bool includeTableName = false) { string result = "Set_Misc_4"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }
        public string FnSetMisc5(bool includeTableName = false) { string result = "Set_Misc_5"; if (includeTableName) result = "As5300PhoneBookLookup." + result; return result; }

    }

}
