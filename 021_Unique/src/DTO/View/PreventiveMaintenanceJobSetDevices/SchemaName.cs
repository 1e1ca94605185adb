/*
 * Returns the column names of the PreventiveMaintenanceJobSetDevices view as strings, either bare
 * or qualified as "PreventiveMaintenanceJobSetDevices.Column". The bare names match the Column
 * attributes on DTOBasic in the same namespace. The link is only textual, so a rename must be made
 * in both files. This file has SchemaName only: no constants class for this view appears here, so
 * callers get the names through these methods alone.
 */
#region using...

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

#endregion

namespace Unique.DTO.View.PreventiveMaintenanceJobSetDevices
{
    /// <summary>
    /// SchemaName has no state, so any instance returns the same strings. Callers must still create
    /// one, because none of the methods are static.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The view name is repeated inside every qualified column literal below, not read from
        /// this method. Renaming the view means editing each of them.
        /// </summary>
        public string TableOrViewName()
        {
            return @"PreventiveMaintenanceJobSetDevices";
        }

        #region Columns...
        /// <summary>
        /// With the default false the method returns "GUID". With true it returns
        /// "PreventiveMaintenanceJobSetDevices.GUID", which is needed whenever another source in
        /// the same statement also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = @"GUID";
            // The qualified string replaces fieldName outright, not by adding a prefix. The two
            // literals can only drift apart if one is edited without the other.
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.GUID";
            return fieldName;
        }

        /// <summary>
        /// FnPreventiveMaintenanceJobGUID(true) returns
        /// "PreventiveMaintenanceJobSetDevices.PreventiveMaintenanceJobGUID". The LandRadio view
        /// uses the same bare column name, so joins between the two need the qualified form on both
        /// sides.
        /// </summary>
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
        {
            string fieldName = @"PreventiveMaintenanceJobGUID";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.PreventiveMaintenanceJobGUID";
            return fieldName;
        }

        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string fieldName = @"Primary_Number";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Primary_Number";
            return fieldName;
        }

        /// <summary>
        /// Button_Number maps to a nullable byte on the DTO, and Primary_Number_Button maps to a
        /// nullable int. Only the names are handled here, so the type difference does not show in
        /// this class.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string fieldName = @"Button_Number";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Button_Number";
            return fieldName;
        }

        public string FnPortName(bool includeTableName = false)
        {
            string fieldName = @"Port_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Port_Name";
            return fieldName;
        }

        public string FnSite(bool includeTableName = false)
        {
            string fieldName = @"Site";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Site";
            return fieldName;
        }

        /// <summary>
        /// "Organization_Name" is also a column of the LandRadio view. Use the qualified form when
        /// both views appear in one query.
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string fieldName = @"Organization_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Organization_Name";
            return fieldName;
        }

        public string FnSwitchName(bool includeTableName = false)
        {
            string fieldName = @"Switch_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Switch_Name";
            return fieldName;
        }

        /// <summary>
        /// FnPrimaryNumberButton() returns "Primary_Number_Button", the same name as the DTO's
        /// Column attribute for PrimaryNumberButton.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string fieldName = @"Primary_Number_Button";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Primary_Number_Button";
            return fieldName;
        }

        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string fieldName = @"Set_Name_In_Switch";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Name_In_Switch";
            return fieldName;
        }

        /// <summary>
        /// The twenty misc methods differ only in the trailing number. FnSetMisc1(true) returns
        /// "PreventiveMaintenanceJobSetDevices.Set_Misc_1".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_1";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_1";
            return fieldName;
        }

        public string FnSetMisc2(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_2";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_2";
            return fieldName;
        }

        public string FnSetMisc3(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_3";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_3";
            return fieldName;
        }

        public string FnSetMisc4(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_4";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_4";
            return fieldName;
        }

        public string FnSetMisc5(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_5";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_5";
            return fieldName;
        }

        public string FnSetMisc6(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_6";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_6";
            return fieldName;
        }

        public string FnSetMisc7(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_7";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_7";
            return fieldName;
        }

        public string FnSetMisc8(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_8";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_8";
            return fieldName;
        }

        public string FnSetMisc9(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_9";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_9";
            return fieldName;
        }

        /// <summary>
        /// From 10 upward the suffix has two digits, as in "Set_Misc_10". A name built by string
        /// formatting would still match, but these methods return fixed literals.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_10";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_10";
            return fieldName;
        }

        public string FnSetMisc11(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_11";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_11";
            return fieldName;
        }

        public string FnSetMisc12(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_12";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_12";
            return fieldName;
        }

        public string FnSetMisc13(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_13";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_13";
            return fieldName;
        }

        public string FnSetMisc14(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_14";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_14";
            return fieldName;
        }

        public string FnSetMisc15(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_15";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_15";
            return fieldName;
        }

        public string FnSetMisc16(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_16";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_16";
            return fieldName;
        }

        public string FnSetMisc17(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_17";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_17";
            return fieldName;
        }

        public string FnSetMisc18(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_18";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_18";
            return fieldName;
        }

        public string FnSetMisc19(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_19";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_19";
            return fieldName;
        }

        /// <summary>
        /// This is the last column method. FnSetMisc20() returns "Set_Misc_20", and
        /// FnSetMisc20(true) returns "PreventiveMaintenanceJobSetDevices.Set_Misc_20".
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string fieldName = @"Set_Misc_20";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobSetDevices.Set_Misc_20";
            return fieldName;
        }

        #endregion
    }
}
