/*
 * Describes one row of the PreventiveMaintenanceJobCisco view in the same three forms as the
 * circuit view. SchemaDef holds the constants, SchemaName returns the same column names with an
 * optional "PreventiveMaintenanceJobCisco." prefix, and DTOBasic carries the properties, bound to
 * the columns through the SchemaDef constants. Column text is written once in SchemaDef and again
 * in SchemaName, so both must change together. The row mixes two Guid keys, strings, and a single
 * Byte column, Publishing, while Query types the shared query base to this DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.PreventiveMaintenanceJobCisco
{
    /// <summary>
    /// These are constants so that DTOBasic's attributes can take them as arguments.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must match the TableOrView literal on DTOBasic and the prefix in every SchemaName
        /// method, which repeat the view name as separate text.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobCisco";
    
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        /// <summary>
        /// As in the other views, the database name keeps its underscore while the property drops
        /// it, so Switch_Name is bound to SwitchName.
        /// </summary>
        public const string FdSwitchName = "Switch_Name";
        /// <summary>
        /// There are five CUCM_Miscellaneous_ columns, numbered 1 to 5, and each has a matching Fn
        /// method and property.
        /// </summary>
        public const string FdCUCMMiscellaneous1 = "CUCM_Miscellaneous_1";
        public const string FdCUCMMiscellaneous2 = "CUCM_Miscellaneous_2";
        public const string FdCUCMMiscellaneous3 = "CUCM_Miscellaneous_3";
        public const string FdCUCMMiscellaneous4 = "CUCM_Miscellaneous_4";
        public const string FdCUCMMiscellaneous5 = "CUCM_Miscellaneous_5";
        public const string FdDeviceName = "Device_Name";
        public const string FdDescription = "Description";
        public const string FdDevicePool = "Device_Pool";
        /// <summary>
        /// MAC_Address and IP_Address are carried as plain strings; nothing in this file checks or
        /// normalises their format.
        /// </summary>
        public const string FdMACAddress = "MAC_Address";
        public const string FdPhoneModel = "Phone_Model";
        public const string FdPhoneTemplate = "Phone_Template";
        public const string FdEndUser = "End_User";
        public const string FdIPAddress = "IP_Address";
        /// <summary>
        /// This is the only column here whose property is not a Guid or a string; DTOBasic types it
        /// as Byte.
        /// </summary>
        public const string FdPublishing = "Publishing";
        }
    
    /// <summary>
    /// Has no fields, so any instance gives identical results; the methods are instance methods
    /// only in form.
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns a literal equal to SchemaDef.TableOrViewName, with nothing tying the two
        /// together.
        /// </summary>
        public string TableOrViewName()
        {
            return "PreventiveMaintenanceJobCisco";
        }  
        

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "PreventiveMaintenanceJobCisco.GUID". Every
        /// Fn method below works the same way, with only the column literal changing.
        /// </summary>
        public String FnGUID(bool includeTableName = false)
        {
             string schemaItem = "GUID";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
        {
             string schemaItem = "PreventiveMaintenanceJobGUID";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnSite(bool includeTableName = false)
        {
             string schemaItem = "Site";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnOrganizationName(bool includeTableName = false)
        {
             string schemaItem = "Organization_Name";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnSwitchName(bool includeTableName = false)
        {
             string schemaItem = "Switch_Name";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        /// <summary>
        /// For example, FnCUCMMiscellaneous1(true) gives
        /// "PreventiveMaintenanceJobCisco.CUCM_Miscellaneous_1".
        /// </summary>
        public String FnCUCMMiscellaneous1(bool includeTableName = false)
        {
             string schemaItem = "CUCM_Miscellaneous_1";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnCUCMMiscellaneous2(bool includeTableName = false)
        {
             string schemaItem = "CUCM_Miscellaneous_2";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnCUCMMiscellaneous3(bool includeTableName = false)
        {
             string schemaItem = "CUCM_Miscellaneous_3";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnCUCMMiscellaneous4(bool includeTableName = false)
        {
             string schemaItem = "CUCM_Miscellaneous_4";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnCUCMMiscellaneous5(bool includeTableName = false)
        {
             string schemaItem = "CUCM_Miscellaneous_5";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnDeviceName(bool includeTableName = false)
        {
             string schemaItem = "Device_Name";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnDescription(bool includeTableName = false)
        {
             string schemaItem = "Description";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnDevicePool(bool includeTableName = false)
        {
             string schemaItem = "Device_Pool";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        /// <summary>
        /// Returns "MAC_Address", with the underscore, and not the property name MACAddress, so SQL
        /// built from it names the real column.
        /// </summary>
        public String FnMACAddress(bool includeTableName = false)
        {
             string schemaItem = "MAC_Address";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnPhoneModel(bool includeTableName = false)
        {
             string schemaItem = "Phone_Model";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnPhoneTemplate(bool includeTableName = false)
        {
             string schemaItem = "Phone_Template";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnEndUser(bool includeTableName = false)
        {
             string schemaItem = "End_User";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        public String FnIPAddress(bool includeTableName = false)
        {
             string schemaItem = "IP_Address";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        
        /// <summary>
        /// This is the last column method. No quoting is added around the names, so the caller must
        /// escape any that need it.
        /// </summary>
        public String FnPublishing(bool includeTableName = false)
        {
             string schemaItem = "Publishing";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCisco." + schemaItem;
            }
            return schemaItem;
        }
        }    
        
    /// <summary>
    /// Both table attributes must name the same view. One takes a literal and the other takes the
    /// SchemaDef constant, and ExplicitColumns comes from the same namespace as TableName.
    /// </summary>
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobCisco")]

    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:IDTOBase ,GUIDField
    {
        /// <summary>
        /// Each property pairs the two Column attributes with the same SchemaDef constant, so both
        /// mappings read and write the same column.
        /// </summary>
        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID 
        { get; set; }

        /// <summary>
        /// This is a value-type Guid, so it is Guid.Empty on a new instance until it is set.
        /// </summary>
        [Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID 
        { get; set; }

        [Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site 
        { get; set; }

        [Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName 
        { get; set; }

        /// <summary>
        /// The string properties are null on a new instance until they are assigned.
        /// </summary>
        [Column(SchemaDef.FdSwitchName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
        public string SwitchName 
        { get; set; }

        [Column(SchemaDef.FdCUCMMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous1)]
        public string CUCMMiscellaneous1 
        { get; set; }

        [Column(SchemaDef.FdCUCMMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous2)]
        public string CUCMMiscellaneous2 
        { get; set; }

        [Column(SchemaDef.FdCUCMMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous3)]
        public string CUCMMiscellaneous3 
        { get; set; }

        [Column(SchemaDef.FdCUCMMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous4)]
        public string CUCMMiscellaneous4 
        { get; set; }

        [Column(SchemaDef.FdCUCMMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous5)]
        public string CUCMMiscellaneous5 
        { get; set; }

        [Column(SchemaDef.FdDeviceName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDeviceName)]
        public string DeviceName 
        { get; set; }

        [Column(SchemaDef.FdDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
        public string Description 
        { get; set; }

        [Column(SchemaDef.FdDevicePool)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDevicePool)]
        public string DevicePool 
        { get; set; }

        [Column(SchemaDef.FdMACAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress)]
        public string MACAddress 
        { get; set; }

        [Column(SchemaDef.FdPhoneModel)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPhoneModel)]
        public string PhoneModel 
        { get; set; }

        [Column(SchemaDef.FdPhoneTemplate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPhoneTemplate)]
        public string PhoneTemplate 
        { get; set; }

        [Column(SchemaDef.FdEndUser)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
        public string EndUser 
        { get; set; }

        [Column(SchemaDef.FdIPAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdIPAddress)]
        public string IPAddress 
        { get; set; }

        /// <summary>
        /// Byte is not nullable, so on a new instance this property holds 0 until it is set, and it
        /// cannot represent an absent value.
        /// </summary>
        [Column(SchemaDef.FdPublishing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishing)]
        public Byte Publishing 
        { get; set; }


        /// <summary>
        /// Makes a shallow copy. The Guid and Byte values are copied, and the strings are shared
        /// but immutable, so changing a property on the copy does not affect the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// The empty body only binds CommonQuery to this file's DTOBasic.
    /// </summary>
    public class Query:Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {


    }
}
