using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CALTETIXAddressStations
{
    /// <summary>
    /// This is a helper class that defines the name of each field that's in the table or view corresponding to
    /// this DTO object.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Define the name of the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string TableOrViewName = "CALTETIXAddressStations";
        /// <summary>
        /// Define the name of the CALTETIXStationGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
        /// <summary>
        /// Define the name of the CALTETIXAddressGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        /// <summary>
        /// Define the name of the CALTETIXDeviceGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXDeviceGUID = "CALTETIXDeviceGUID";
        /// <summary>
        /// Define the name of the SwitchGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Define the name of the CALTETIX_Station_Name field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationName = "CALTETIX_Station_Name";
        /// <summary>
        /// Define the name of the CALTETIX_Port field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXPort = "CALTETIX_Port";
        /// <summary>
        /// Define the name of the CALTETIXProfileGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXProfileGUID = "CALTETIXProfileGUID";
        /// <summary>
        /// Define the name of the CALTETIXZoneGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXZoneGUID = "CALTETIXZoneGUID";
        /// <summary>
        /// Define the name of the CALTETIXPickupGroupGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXPickupGroupGUID = "CALTETIXPickupGroupGUID";
        /// <summary>
        /// Define the name of the CALTETIXTelephonyAreaGUID field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXTelephonyAreaGUID = "CALTETIXTelephonyAreaGUID";
        /// <summary>
        /// Define the name of the CALTETIX_Station_In_Service field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationInService = "CALTETIX_Station_In_Service";
        /// <summary>
        /// Define the name of the CALTETIX_Station_Drop_Loop_Current field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationDropLoopCurrent = "CALTETIX_Station_Drop_Loop_Current";
        /// <summary>
        /// Define the name of the CALTETIX_Station_Stutter_Dial_Tone field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationStutterDialTone = "CALTETIX_Station_Stutter_Dial_Tone";
        /// <summary>
        /// Define the name of the CALTETIX_Station_Hot_Desk_Enabled field in the CALTETIXAddressStations view in the database.
        /// </summary>
        public const string FdCALTETIXStationHotDeskEnabled = "CALTETIX_Station_Hot_Desk_Enabled";
    }
    /// <summary>
    /// Object to define all the fields in the CALTETIXAddressStations view
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gets the table or view name.
        /// </summary>
        /// <returns>Name of the table or view</returns>
        public string TableOrViewName()
        {
            // This returns the same text as SchemaDef.TableOrViewName and the DTOBasic attributes,
            // but each is written separately. Because SchemaDef uses const, other assemblies keep
            // the old value until they are recompiled.
            return "CALTETIXAddressStations";
        }
        /// <summary>
        /// Gets the name of the CALTETIXStationGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationGUID(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXStationGUID and the Column attribute on
            // DTOBasic.CALTETIXStationGUID.
            string res = "CALTETIXStationGUID";
            // FnCALTETIXStationGUID(true) gives "CALTETIXAddressStations.CALTETIXStationGUID" and
            // FnCALTETIXStationGUID() gives "CALTETIXStationGUID".
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXAddressGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXAddressGUID(bool includeTableName = false)
        {
            // CALTETIXAddressGUID also exists in CALTETIXAddressUsers. Joining the two views on it needs
            // qualified names.
            string res = "CALTETIXAddressGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXDeviceGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXDeviceGUID(bool includeTableName = false)
        {
            // DTOBasic maps CALTETIXDeviceGUID to a non-nullable Guid.
            string res = "CALTETIXDeviceGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the SwitchGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            // SwitchGUID is shared with CALTETIXAddressUsers and MultipleAppearanceListings. An
            // unqualified reference is ambiguous when any of them is joined here.
            string res = "SwitchGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationName(bool includeTableName = false)
        {
            // CALTETIX_Station_Name also exists in CALTETIXPhoneImportView. FnCALTETIXStationName(true) gives
            // "CALTETIXAddressStations.CALTETIX_Station_Name".
            string res = "CALTETIX_Station_Name";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Port field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXPort(bool includeTableName = false)
        {
            // CALTETIX_Port maps to a non-nullable int here and in CALTETIXPhoneImportView. Qualify it when
            // both views are in one query.
            string res = "CALTETIX_Port";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXProfileGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXProfileGUID(bool includeTableName = false)
        {
            // CALTETIXProfileGUID maps to Guid?, so stations without a profile read as null. An SQL
            // equality test never matches those rows, so they need IS NULL.
            string res = "CALTETIXProfileGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXZoneGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXZoneGUID(bool includeTableName = false)
        {
            // CALTETIXZoneGUID maps to Guid? on DTOBasic, so the same null handling applies as for
            // CALTETIXProfileGUID.
            string res = "CALTETIXZoneGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXPickupGroupGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXPickupGroupGUID(bool includeTableName = false)
        {
            // CALTETIXPickupGroupGUID is a Guid? on DTOBasic, so it can be null when a station has no
            // pickup group value.
            string res = "CALTETIXPickupGroupGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXTelephonyAreaGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXTelephonyAreaGUID(bool includeTableName = false)
        {
            // CALTETIXTelephonyAreaGUID maps to Guid?, like the other optional links above.
            string res = "CALTETIXTelephonyAreaGUID";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_In_Service field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationInService(bool includeTableName = false)
        {
            // CALTETIX_Station_In_Service maps to a non-nullable bool on DTOBasic.
            string res = "CALTETIX_Station_In_Service";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_Drop_Loop_Current field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationDropLoopCurrent(bool includeTableName = false)
        {
            // FnCALTETIXStationDropLoopCurrent(true) gives
            // "CALTETIXAddressStations.CALTETIX_Station_Drop_Loop_Current".
            string res = "CALTETIX_Station_Drop_Loop_Current";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_Stutter_Dial_Tone field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationStutterDialTone(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXStationStutterDialTone. The property behind
            // it is a non-nullable bool.
            string res = "CALTETIX_Station_Stutter_Dial_Tone";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_Hot_Desk_Enabled field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationHotDeskEnabled(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXStationHotDeskEnabled and the Column
            // attribute on DTOBasic.CALTETIXStationHotDeskEnabled.
            string res = "CALTETIX_Station_Hot_Desk_Enabled";
            if (includeTableName)
                res = "CALTETIXAddressStations." + res;
            return res;
        }
    }

    /// <summary>
    /// This is a DTO object that directly maps to the CALTETIXAddressStations table/view in the database.
    /// </summary>
    [Serializable]
    [TableOrView("CALTETIXAddressStations")]
    [TableName("CALTETIXAddressStations")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase 
    {
        /// <summary>
        /// Gets or sets the value of the CALTETIXStationGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXStationGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXStationGUID")]
        public Guid CALTETIXStationGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXAddressGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
        public Guid CALTETIXAddressGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXDeviceGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXDeviceGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXDeviceGUID")]
        public Guid CALTETIXDeviceGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the SwitchGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Name")]
        public string CALTETIXStationName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Port field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Port")]
        [Unique.Lib.NPoco.Column("CALTETIX_Port")]
        public int CALTETIXPort { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXProfileGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXProfileGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXProfileGUID")]
        public Guid? CALTETIXProfileGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXZoneGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXZoneGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXZoneGUID")]
        public Guid? CALTETIXZoneGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXPickupGroupGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXPickupGroupGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXPickupGroupGUID")]
        public Guid? CALTETIXPickupGroupGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXTelephonyAreaGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXTelephonyAreaGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXTelephonyAreaGUID")]
        public Guid? CALTETIXTelephonyAreaGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_In_Service field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_In_Service")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_In_Service")]
        public bool CALTETIXStationInService { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_Drop_Loop_Current field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Drop_Loop_Current")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Drop_Loop_Current")]
        public bool CALTETIXStationDropLoopCurrent { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_Stutter_Dial_Tone field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Stutter_Dial_Tone")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Stutter_Dial_Tone")]
        public bool CALTETIXStationStutterDialTone { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_Hot_Desk_Enabled field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Hot_Desk_Enabled")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Hot_Desk_Enabled")]
        public bool CALTETIXStationHotDeskEnabled { get; set; }

        /// <summary>
        /// Copies only the fields of the DTO, not any referenced objects.
        /// </summary>
        /// <returns>A copy of the DTOBasic instance</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies the Guid, Guid?, int, bool and string values one by one. No
            // property on the copy refers to a mutable object shared with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// This is the class that can be used to perform queries for DTO objects of type DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
