/*
 * Gives the column names of the AS5300EquipmentServicesView view as strings, either bare or
 * qualified with the view name and a dot. There is no SchemaDef here. Each method holds its column
 * name as a literal and, when asked, prepends a literal view prefix to it. These literals must be
 * kept equal by hand to the ones in DTOBasic's attributes.
 */
using Unique.DTO.View.AS5300EquipmentServicesView;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.AS5300EquipmentServicesView
{
    /// <summary>
    /// Stateless; each method reads only its argument and literals, so one instance can be reused
    /// for any number of calls.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same view name that DTOBasic's TableName and TableOrView attributes carry.
        /// </summary>
        public  string TableOrViewName()
        {
           return "AS5300EquipmentServicesView";
        }



        /// <summary>
        /// Unlike the constant-based helpers, the prefix is added to ret itself: FnGUID(true) turns
        /// "GUID" into "AS5300EquipmentServicesView.GUID".
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string ret = "GUID";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnSwitchName( bool includeTableName = false)
        {
            string ret = "Switch_Name";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnFirstName( bool includeTableName = false)
        {
            string ret = "First_Name";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnLastName( bool includeTableName = false)
        {
            string ret = "Last_Name";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string ret = "Directory_Number";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        /// <summary>
        /// Returns "EquipmentServiceType" without underscores, matching the DTO attribute;
        /// FnEquipmentServiceType(true) gives "AS5300EquipmentServicesView.EquipmentServiceType".
        /// </summary>
        public string FnEquipmentServiceType( bool includeTableName = false)
        {
            string ret = "EquipmentServiceType";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnEquipmentName( bool includeTableName = false)
        {
            string ret = "Equipment_Name";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        /// <summary>
        /// FnQuantity() returns "Quantity", the same text as the property name; the qualified form
        /// is "AS5300EquipmentServicesView.Quantity".
        /// </summary>
        public string FnQuantity( bool includeTableName = false)
        {
            string ret = "Quantity";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        /// <summary>
        /// FnAdjustedOneTimeCost() returns "Adjusted_One_Time_Cost"; changing this literal does not
        /// rename the DTO column, which is spelled separately.
        /// </summary>
        public string FnAdjustedOneTimeCost( bool includeTableName = false)
        {
            string ret = "Adjusted_One_Time_Cost";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnAdjustedRecurringCost( bool includeTableName = false)
        {
            string ret = "Adjusted_Recurring_Cost";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnInstallDate( bool includeTableName = false)
        {
            string ret = "Install_Date";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        /// <summary>
        /// FnDeleteDate(true) yields "AS5300EquipmentServicesView.Delete_Date"; no quoting or
        /// brackets are added around either part.
        /// </summary>
        public string FnDeleteDate( bool includeTableName = false)
        {
            string ret = "Delete_Date";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnSerialNumber( bool includeTableName = false)
        {
            string ret = "Serial_Number";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        public string FnLocation( bool includeTableName = false)
        {
            string ret = "Location";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }

        /// <summary>
        /// Follows the same rule as every method above: the default false returns the bare name
        /// "Notes".
        /// </summary>
        public string FnNotes( bool includeTableName = false)
        {
            string ret = "Notes";
            if (includeTableName)
                ret = "AS5300EquipmentServicesView." + ret;
            return ret;
        }
    }
}
