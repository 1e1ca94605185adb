/*
 * Produces CallPickupGroupMemberDetail column names as strings. Each method returns the SchemaDef
 * constant as it is or, when includeTableName is true, with the view name and a dot in front.
 * TableOrViewName supplies that prefix from its own literal, so it must be kept equal to
 * SchemaDef.TableOrViewName. No state is held between calls, and the result is plain text with no
 * quoting.
 */
using System;
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickupGroupMemberDetail
{
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "CallPickupGroupMemberDetail";
        }

        /// <summary>
        /// FnGUID() gives "GUID", and FnGUID(true) gives "CallPickupGroupMemberDetail.GUID".
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnCallPickupName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCallPickupName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnCallPickupDescription(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCallPickupDescription;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnDirectoryNumber(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// Returns only the name. Whether the column is nullable is decided by the DTOBasic
        /// property type, not here.
        /// </summary>
        public String FnButtonNumber(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdButtonNumber;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnPortName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdPortName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnCPUOptions(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCPUOptions;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// FnSite(true) returns "CallPickupGroupMemberDetail.Site". Site and SiteGUID are separate
        /// columns with separate methods.
        /// </summary>
        public String FnSite(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSite;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSwitchName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSwitchName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSiteGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// SwitchGUID and SiteGUID also appear under the same names in
        /// CallPickupGroupWithSiteAndSwitch. If both views appear in one statement, only the
        /// qualified form keeps them apart.
        /// </summary>
        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }
    }
}
