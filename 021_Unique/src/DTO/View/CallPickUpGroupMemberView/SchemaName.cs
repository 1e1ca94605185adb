/*
 * Hands out CallPickUpGroupMemberView column names from SchemaDef, bare or qualified with the view
 * name, without holding any state.
 */
using System;
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickUpGroupMemberView
{
    public class SchemaName
    {
        /// <summary>
        /// Note the capital U in "CallPickUpGroupMemberView". This literal,
        /// SchemaDef.TableOrViewName and the DTO attributes must all spell it the same way.
        /// </summary>
        public String TableOrViewName()
        {
            return "CallPickUpGroupMemberView";
        }

        /// <summary>
        /// FnGUID(true) returns "CallPickUpGroupMemberView.GUID", and the default false returns
        /// only "GUID".
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnCallPickupGroupGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCallPickupGroupGUID;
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

        public String FnButtonNumber(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdButtonNumber;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnGroupName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdGroupName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// Keeps the column spelling, returning "CPU_Options" or
        /// "CallPickUpGroupMemberView.CPU_Options".
        /// </summary>
        public String FnCPUOptions(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCPUOptions;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }
    }
}
