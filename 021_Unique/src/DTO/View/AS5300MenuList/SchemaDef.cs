/*
 * Names the AS5300MenuList view and its columns in two forms. SchemaDef keeps them as compile-time
 * constants, which the DTOBasic attributes in this namespace read. SchemaName returns the same
 * names from instance methods, either bare or qualified with the view name, such as
 * AS5300MenuList.Switch_Name. SchemaName repeats each name as its own string literal instead of
 * reading SchemaDef. A renamed column must therefore be changed in both classes, and in the
 * matching DTOBasic attributes, for the names to stay consistent.
 */
#region Using Directives

using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.AS5300MenuList {
    /// <summary>
    /// The values are the database column names, not the member names. FdOrganizationPath is
    /// "Organization_Path", but FdSwitchGUID and FdNumberPlan carry no underscore, so each value
    /// must be copied exactly rather than derived from the member name.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// SchemaName.TableOrViewName returns this constant. The Fn methods below spell the same
        /// text as a separate literal prefix.
        /// </summary>
        public const string TableOrViewName = "AS5300MenuList";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchName = "Switch_Name";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        /// <summary>
        /// The database name adds a "User_" part that differs from UserDirectoryNumber's casing
        /// pattern only by underscores. Keep this exact spelling when building SQL by hand.
        /// </summary>
        public const string FdUserDirectoryNumber = "User_Directory_Number";
        public const string FdNumberPlan = "NumberPlan";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdEMailAddress = "EMail_Address";
        public const string FdDomain = "Domain";
        public const string FdType = "Type";
        public const string FdAS5300Port = "AS5300_Port";
        public const string FdAS5300CallPickupGroup = "AS5300_Call_Pickup_Group";
        public const string FdAS5300Misc1 = "AS5300_Misc_1";
        public const string FdAS5300Misc2 = "AS5300_Misc_2";
        public const string FdAS5300Misc3 = "AS5300_Misc_3";
        public const string FdAS5300Misc4 = "AS5300_Misc_4";
        public const string FdAS5300Misc5 = "AS5300_Misc_5";
        public const string FdPublishing = "Publishing";

    }

    /// <summary>
    /// SchemaName holds no fields, yet all its members are instance methods, so callers must create
    /// an instance before asking for any name.
    /// </summary>
    public class SchemaName {    
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "AS5300MenuList.GUID". Every Fn method
        /// below follows this pattern: it joins the prefix and the name with a single dot and adds
        /// no quoting or brackets.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string result = "GUID"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnSwitchGUID(bool includeTableName = false) { string result = "SwitchGUID"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnSwitchName(bool includeTableName = false) { string result = "Switch_Name"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnOrganizationGUID(bool includeTableName = false) { string result = "OrganizationGUID"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnOrganizationName(bool includeTableName = false) { string result = "Organization_Name"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnOrganizationPath(bool includeTableName = false) { string result = "Organization_Path"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnUserDirectoryNumber(bool includeTableName = false) { string result = "User_Directory_Number"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnNumberPlan(bool includeTableName = false) { string result = "NumberPlan"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnFirstName(bool includeTableName = false) { string result = "First_Name"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnLastName(bool includeTableName = false) { string result = "Last_Name"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnEMailAddress(bool includeTableName = false) { string result = "EMail_Address"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnDomain(bool includeTableName = false) { string result = "Domain"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        /// <summary>
        /// FnType(true) returns "AS5300MenuList.Type", and FnType() returns just "Type". Because no
        /// quoting is added, the bare name reaches the caller exactly as written.
        /// </summary>
        public string FnType(bool includeTableName = false) { string result = "Type"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300Port(bool includeTableName = false) { string result = "AS5300_Port"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300CallPickupGroup(bool includeTableName = false) { string result = "AS5300_Call_Pickup_Group"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        /// <summary>
        /// FnAS5300Misc1 through FnAS5300Misc5 differ only in their trailing digit. Each returns
        /// the matching AS5300_Misc_n column.
        /// </summary>
        public string FnAS5300Misc1(bool includeTableName = false) { string result = "AS5300_Misc_1"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300Misc2(bool includeTableName = false) { string result = "AS5300_Misc_2"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300Misc3(bool includeTableName = false) { string result = "AS5300_Misc_3"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300Misc4(bool includeTableName = false) { string result = "AS5300_Misc_4"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        public string FnAS5300Misc5(bool includeTableName = false) { string result = "AS5300_Misc_5"; if (includeTableName) result = "AS5300MenuList." + result; return result; }
        /// <summary>
        /// Like every method here, FnPublishing has its own literal. It matches
        /// SchemaDef.FdPublishing only while both are edited together.
        /// </summary>
        public string FnPublishing(bool includeTableName = false) { string result = "Publishing"; if (includeTableName) result = "AS5300MenuList." + result; return result; }

    }

}
