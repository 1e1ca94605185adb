/*
 * Gives code two ways to spell the column names of the StandardSetPrimaryNumber view: SchemaDef
 * holds them as compile-time constants, and SchemaName returns the same strings from methods that
 * can put the view name in front. Neither type reads the database or keeps state. Each string is a
 * literal written out by hand, so SchemaDef and SchemaName agree only as long as both are edited
 * together. Because they are const, the SchemaDef values can also go where C# needs a compile-time
 * constant, such as attribute arguments or switch labels.
 */
namespace Unique.DTO.View.StandardSetPrimaryNumber {

    /// <summary>
    /// Each Fd constant holds the bare column name and never includes the view name. The twenty
    /// constants after TableOrViewName pair one to one, in the same order, with the twenty Fn
    /// methods of SchemaName below.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "StandardSetPrimaryNumber";
        public const string FdGUID = "GUID";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdSite = "Site";
        public const string FdBuildingName = "Building_Name";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdNetworkDeviceIdentifier = "Network_Device_Identifier";
        public const string FdNetworkDeviceName = "Network_Device_Name";
        public const string FdDevicePortNumber = "Device_Port_Number";
        /// <summary>
        /// These names have no underscore before GUID, unlike the descriptive columns above them.
        /// This is the spelling callers receive, so keep it identical to the literals in FnSiteGUID
        /// and the methods after it.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
    }

    /// <summary>
    /// SchemaName has no fields and only instance methods, so a caller must create one before
    /// asking for a name. Nothing is cached, and each call builds its result afresh.
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName. The Fn methods below do not call
        /// this method; they repeat the view name in their own prefix, so renaming the view means
        /// editing all of them.
        /// </summary>
        public string TableOrViewName() {
            return "StandardSetPrimaryNumber";
        }

        /// <summary>
        /// With the default false, FnGUID() returns "GUID". FnGUID(true) returns
        /// "StandardSetPrimaryNumber.GUID". No brackets or quotes are added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string result = "GUID";
            // The prefix ends in a dot and is joined straight onto the column name, giving the
            // table.column form. That form tells same-named columns apart when several sources
            // share a query, such as this GUID and a GUID on a joined table.
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSetDeviceIdentifier(bool includeTableName = false) {
            string result = "Set_Device_Identifier";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSetTypeName(bool includeTableName = false) {
            string result = "Set_Type_Name";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSwitchName(bool includeTableName = false) {
            string result = "Switch_Name";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnStandardDirectoryNumber(bool includeTableName = false) {
            string result = "Standard_Directory_Number";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnDirectoryNumber(bool includeTableName = false) {
            string result = "Directory_Number";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnButtonNumber(bool includeTableName = false) {
            string result = "Button_Number";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSite(bool includeTableName = false) {
            string result = "Site";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnBuildingName(bool includeTableName = false) {
            string result = "Building_Name";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnFloor(bool includeTableName = false) {
            string result = "Floor";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnRoom(bool includeTableName = false) {
            string result = "Room";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnJack(bool includeTableName = false) {
            string result = "Jack";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        /// <summary>
        /// Method names drop the underscores that the column literals keep, so
        /// FnNetworkDeviceIdentifier returns "Network_Device_Identifier". The returned string, not
        /// the method name, is what must match the view.
        /// </summary>
        public string FnNetworkDeviceIdentifier(bool includeTableName = false) {
            string result = "Network_Device_Identifier";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnNetworkDeviceName(bool includeTableName = false) {
            string result = "Network_Device_Name";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnDevicePortNumber(bool includeTableName = false) {
            string result = "Device_Port_Number";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSiteGUID(bool includeTableName = false) {
            string result = "SiteGUID";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnBuildingGUID(bool includeTableName = false) {
            string result = "BuildingGUID";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSwitchGUID(bool includeTableName = false) {
            string result = "SwitchGUID";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        public string FnSetTypeGUID(bool includeTableName = false) {
            string result = "SetTypeGUID";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

        /// <summary>
        /// This is the last Fn method, and like the rest it differs from its neighbours only in the
        /// column literal. A new column needs both a method here and a matching constant in
        /// SchemaDef.
        /// </summary>
        public string FnStandardSetTemplateGUID(bool includeTableName = false) {
            string result = "StandardSetTemplateGUID";
            if (includeTableName) result = "StandardSetPrimaryNumber." + result;
            return result;
        }

    }
}
