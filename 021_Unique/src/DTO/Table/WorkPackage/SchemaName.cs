// MetaGenerated
using Unique.Meta;
using Unique.DTO.NonTable;
namespace Unique.DTO.Table.WorkPackage
{
    /// <summary>
    /// Returns WorkPackage column names, one method per column. Each Fn method starts from the bare
    /// column name; only when includeTableName is true does it prefix that name with the table name
    /// and a dot.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Return the name of the table on view
        /// </summary>
        public string TableOrViewName()
        {
            // Returns a literal rather than SchemaDef.TableOrViewName, and each Fn method below
            // spells out the table name itself, so renaming the table means editing every one of
            // them.
            return "WorkPackage";
        }
        /// <summary>
        /// With the default false, FnGUID() returns "GUID"; FnGUID(true) returns
        /// "WorkPackage.GUID". No quoting or bracketing is added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            // val is replaced, not appended to, after it already holds the bare name, so the
            // result carries at most one table qualifier.
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnProjectGUID(bool includeTableName = false)
        {
            var val = "ProjectGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnOrderGUID(bool includeTableName = false)
        {
            var val = "OrderGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnPackageGUID(bool includeTableName = false)
        {
            var val = "PackageGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnSetMainGUID(bool includeTableName = false)
        {
            var val = "SetMainGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnCircuitGUID(bool includeTableName = false)
        {
            var val = "CircuitGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var val = "SubscriberGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnAccountGUID(bool includeTableName = false)
        {
            var val = "AccountGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnAuthCodeGUID(bool includeTableName = false)
        {
            var val = "AuthCodeGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnCellPhoneGUID(bool includeTableName = false)
        {
            var val = "CellPhoneGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnGeneralTaskGUID(bool includeTableName = false)
        {
            var val = "GeneralTaskGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnCancelDate(bool includeTableName = false)
        {
            // Underscores in the column name are kept: FnCancelDate(true) returns
            // "WorkPackage.Cancel_Date", although the method name drops them.
            var val = "Cancel_Date";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnCompletionDate(bool includeTableName = false)
        {
            // Like FnCancelDate, this returns an underscored name: "Completion_Date", or
            // "WorkPackage.Completion_Date" when qualified.
            var val = "Completion_Date";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var val = "SwitchGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            var val = "BuildingGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnRequestNotes(bool includeTableName = false)
        {
            // FnRequestNotes(true) returns "WorkPackage.Request_Notes"; with false it returns just
            // "Request_Notes".
            var val = "Request_Notes";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnAS5300PhoneGUID(bool includeTableName = false)
        {
            // The digits stay part of the name: FnAS5300PhoneGUID() returns "AS5300PhoneGUID",
            // with no separator inserted.
            var val = "AS5300PhoneGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
        public string FnCiscoPhoneGUID(bool includeTableName = false)
        {
            var val = "CiscoPhoneGUID";
            if (includeTableName)
                val = "WorkPackage" + "." + val;
            return val;
        }
    }
}
