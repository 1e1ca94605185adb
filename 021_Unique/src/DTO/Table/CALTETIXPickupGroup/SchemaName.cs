/*
 * Supplies the CALTETIXPickupGroup table and column names as methods, optionally qualified with
 * the table name. It is the type argument that Query.GetHelper passes to InstanceTableQuery.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXPickupGroup
{
    public class SchemaName 
    {
        public String TableOrViewName() 
        {
            return "CALTETIXPickupGroup";
        }
        
        /// <summary>
        /// FnGUID(true) returns "CALTETIXPickupGroup.GUID", and FnGUID() returns "GUID". The prefix is
        /// not quoted.
        /// </summary>
        public String FnGUID(bool includeTableName = false) 
        {
            var name = "GUID";
            if (includeTableName)
            {
                name = "CALTETIXPickupGroup." + name;
            }
            return name;
        }
         
        /// <summary>
        /// SwitchGUID also exists in CALTETIXProfile and CALTETIXSwitchLineParameter, so pass true
        /// when joining those tables.
        /// </summary>
        public String FnSwitchGUID(bool includeTableName = false) 
        {
            var name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CALTETIXPickupGroup." + name;
            }
            return name;
        }
         
        /// <summary>
        /// With true the result is "CALTETIXPickupGroup.CALTETIX_Pickup_Group_Name", the
        /// underscored column and not the property name.
        /// </summary>
        public String FnCALTETIXPickupGroupName(bool includeTableName = false) 
        {
            var name = "CALTETIX_Pickup_Group_Name";
            if (includeTableName)
            {
                name = "CALTETIXPickupGroup." + name;
            }
            return name;
        }
         
    }
}
