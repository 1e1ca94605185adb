/*
 * Holds the column names of the PreventiveMaintenanceJobLandRadio view in two forms, so query code
 * can refer to columns without typing raw strings. SchemaDef exposes each name as a compile-time
 * constant. SchemaName returns the same names from instance methods, either bare or qualified as
 * "PreventiveMaintenanceJobLandRadio.Column". Neither class holds state or calls the other. Each
 * name is written out separately in the constant, in the bare literal and in the qualified
 * literal. Renaming a column therefore means editing all three, or the two classes will disagree.
 */
#region using...

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

#endregion

namespace Unique.DTO.View.PreventiveMaintenanceJobLandRadio
{
    /// <summary>
    /// Each constant is inlined into calling code when that code is compiled. Changing a value here
    /// has no effect on an already built assembly until that assembly is rebuilt. Each string must
    /// match the view's column name exactly, underscores included.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The same view name is repeated as a literal in SchemaName.TableOrViewName() and in every
        /// qualified string below. None of those are built from this constant.
        /// </summary>
        public const string TableOrViewName = @"PreventiveMaintenanceJobLandRadio";
        public const string FdGUID = @"GUID";
        /// <summary>
        /// This column name is spelled the same way as the job GUID column of the
        /// PreventiveMaintenanceJobSetDevices view. A query that uses both views needs the
        /// qualified form to tell the two apart.
        /// </summary>
        public const string FdPreventiveMaintenanceJobGUID = @"PreventiveMaintenanceJobGUID";
        public const string FdOrganizationName = @"Organization_Name";
        /// <summary>
        /// Unlike the other radio columns, this name has no underscore: "RadioType", not
        /// "Radio_Type". Keep the spelling exactly as it stands.
        /// </summary>
        public const string FdRadioType = @"RadioType";
        public const string FdBuilding = @"Building";
        public const string FdAlternateLocation = @"Alternate_Location";
        public const string FdAssetType = @"Asset_Type";
        public const string FdCage = @"Cage";
        public const string FdClassificationCode = @"Classification_Code";
        public const string FdCommodityCode = @"Commodity_Code";
        public const string FdCondition = @"Condition";
        public const string FdDoDAAC = @"DoDAAC";
        public const string FdDra = @"Dra";
        public const string FdPWCSEquipmentType = @"PWCS_Equipment_Type";
        public const string FdRadioFrequency = @"Radio_Frequency";
        public const string FdRadioManufacturer = @"Radio_Manufacturer";
        public const string FdRadioMemo = @"Radio_Memo";
        /// <summary>
        /// The five misc columns are numbered 1 to 5. Each has its own constant here and its own
        /// method in SchemaName, so adding a column needs an entry in both places.
        /// </summary>
        public const string FdRadioMisc1 = @"Radio_Misc_1";
        public const string FdRadioMisc2 = @"Radio_Misc_2";
        public const string FdRadioMisc3 = @"Radio_Misc_3";
        public const string FdRadioMisc4 = @"Radio_Misc_4";
        public const string FdRadioMisc5 = @"Radio_Misc_5";
        public const string FdRadioModelDescription = @"Radio_Model_Description";
        public const string FdRadioModelNumber = @"Radio_Model_Number";
        public const string FdRadioNetwork = @"Radio_Network";
        public const string FdRadioSerialNumber = @"Radio_Serial_Number";
        public const string FdRadioTransmit = @"Radio_Transmit";
        public const string FdRadioUserName = @"Radio_User_Name";
        public const string FdRadioUserPhone = @"Radio_User_Phone";
        public const string FdRadioVehicle = @"Radio_Vehicle";
        public const string FdRoom = @"Room";
        public const string FdTrunkCapable = @"Trunk_Capable";
    }

    /// <summary>
    /// The methods are instance methods, so callers must create a SchemaName first. The class has
    /// no fields, so every instance returns the same strings.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns a literal that duplicates SchemaDef.TableOrViewName. The qualified column
        /// strings below do not use this method.
        /// </summary>
        public string TableOrViewName()
        {
            return @"PreventiveMaintenanceJobLandRadio";
        }

        #region Columns...
        /// <summary>
        /// Every Fn method follows one pattern. With the default false it returns the bare column
        /// name, and with true it returns the view-qualified name. For example, FnGUID() gives
        /// "GUID" and FnGUID(true) gives "PreventiveMaintenanceJobLandRadio.GUID". The qualified
        /// form matters in joins, because "GUID" is also a column of other views in this namespace
        /// family.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = @"GUID";
            // The qualified name is a complete second literal, not a prefix added to fieldName.
            // Changing only the bare name leaves the qualified one stale.
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.GUID";
            return fieldName;
        }

        /// <summary>
        /// FnPreventiveMaintenanceJobGUID(true) returns
        /// "PreventiveMaintenanceJobLandRadio.PreventiveMaintenanceJobGUID". This is the form to
        /// use in a join condition against the job-level views.
        /// </summary>
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
        {
            string fieldName = @"PreventiveMaintenanceJobGUID";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.PreventiveMaintenanceJobGUID";
            return fieldName;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string fieldName = @"Organization_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Organization_Name";
            return fieldName;
        }

        /// <summary>
        /// Returns "RadioType" without an underscore, matching SchemaDef.FdRadioType rather than
        /// the Radio_ naming of the later columns.
        /// </summary>
        public string FnRadioType(bool includeTableName = false)
        {
            string fieldName = @"RadioType";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.RadioType";
            return fieldName;
        }

        public string FnBuilding(bool includeTableName = false)
        {
            string fieldName = @"Building";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Building";
            return fieldName;
        }

        public string FnAlternateLocation(bool includeTableName = false)
        {
            string fieldName = @"Alternate_Location";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Alternate_Location";
            return fieldName;
        }

        public string FnAssetType(bool includeTableName = false)
        {
            string fieldName = @"Asset_Type";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Asset_Type";
            return fieldName;
        }

        public string FnCage(bool includeTableName = false)
        {
            string fieldName = @"Cage";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Cage";
            return fieldName;
        }

        public string FnClassificationCode(bool includeTableName = false)
        {
            string fieldName = @"Classification_Code";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Classification_Code";
            return fieldName;
        }

        public string FnCommodityCode(bool includeTableName = false)
        {
            string fieldName = @"Commodity_Code";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Commodity_Code";
            return fieldName;
        }

        /// <summary>
        /// Names come back without brackets or quotes. Any quoting the target SQL needs around a
        /// column such as Condition has to be added by the caller.
        /// </summary>
        public string FnCondition(bool includeTableName = false)
        {
            string fieldName = @"Condition";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Condition";
            return fieldName;
        }

        public string FnDoDAAC(bool includeTableName = false)
        {
            string fieldName = @"DoDAAC";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.DoDAAC";
            return fieldName;
        }

        public string FnDra(bool includeTableName = false)
        {
            string fieldName = @"Dra";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Dra";
            return fieldName;
        }

        public string FnPWCSEquipmentType(bool includeTableName = false)
        {
            string fieldName = @"PWCS_Equipment_Type";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.PWCS_Equipment_Type";
            return fieldName;
        }

        public string FnRadioFrequency(bool includeTableName = false)
        {
            string fieldName = @"Radio_Frequency";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Frequency";
            return fieldName;
        }

        public string FnRadioManufacturer(bool includeTableName = false)
        {
            string fieldName = @"Radio_Manufacturer";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Manufacturer";
            return fieldName;
        }

        public string FnRadioMemo(bool includeTableName = false)
        {
            string fieldName = @"Radio_Memo";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Memo";
            return fieldName;
        }

        /// <summary>
        /// FnRadioMisc1(true) returns "PreventiveMaintenanceJobLandRadio.Radio_Misc_1". Misc2 to
        /// Misc5 differ only in the trailing digit.
        /// </summary>
        public string FnRadioMisc1(bool includeTableName = false)
        {
            string fieldName = @"Radio_Misc_1";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Misc_1";
            return fieldName;
        }

        public string FnRadioMisc2(bool includeTableName = false)
        {
            string fieldName = @"Radio_Misc_2";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Misc_2";
            return fieldName;
        }

        public string FnRadioMisc3(bool includeTableName = false)
        {
            string fieldName = @"Radio_Misc_3";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Misc_3";
            return fieldName;
        }

        public string FnRadioMisc4(bool includeTableName = false)
        {
            string fieldName = @"Radio_Misc_4";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Misc_4";
            return fieldName;
        }

        public string FnRadioMisc5(bool includeTableName = false)
        {
            string fieldName = @"Radio_Misc_5";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Misc_5";
            return fieldName;
        }

        public string FnRadioModelDescription(bool includeTableName = false)
        {
            string fieldName = @"Radio_Model_Description";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Model_Description";
            return fieldName;
        }

        public string FnRadioModelNumber(bool includeTableName = false)
        {
            string fieldName = @"Radio_Model_Number";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Model_Number";
            return fieldName;
        }

        public string FnRadioNetwork(bool includeTableName = false)
        {
            string fieldName = @"Radio_Network";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Network";
            return fieldName;
        }

        public string FnRadioSerialNumber(bool includeTableName = false)
        {
            string fieldName = @"Radio_Serial_Number";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Serial_Number";
            return fieldName;
        }

        public string FnRadioTransmit(bool includeTableName = false)
        {
            string fieldName = @"Radio_Transmit";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Transmit";
            return fieldName;
        }

        public string FnRadioUserName(bool includeTableName = false)
        {
            string fieldName = @"Radio_User_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_User_Name";
            return fieldName;
        }

        public string FnRadioUserPhone(bool includeTableName = false)
        {
            string fieldName = @"Radio_User_Phone";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_User_Phone";
            return fieldName;
        }

        public string FnRadioVehicle(bool includeTableName = false)
        {
            string fieldName = @"Radio_Vehicle";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Radio_Vehicle";
            return fieldName;
        }

        public string FnRoom(bool includeTableName = false)
        {
            string fieldName = @"Room";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Room";
            return fieldName;
        }

        /// <summary>
        /// This is the last column method. FnTrunkCapable() returns "Trunk_Capable", and
        /// FnTrunkCapable(true) returns "PreventiveMaintenanceJobLandRadio.Trunk_Capable".
        /// </summary>
        public string FnTrunkCapable(bool includeTableName = false)
        {
            string fieldName = @"Trunk_Capable";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobLandRadio.Trunk_Capable";
            return fieldName;
        }
        #endregion
    }
}
