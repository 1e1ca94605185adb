/*
 * Maps the StandardDirectoryCiscoSetList view. SchemaName returns column names, bare or qualified
 * with the view name. DTOBasic holds one row whose properties are bound to columns by both the
 * NPoco and reflection column attributes, and Query ties CommonQuery to that DTO. Compared with
 * the Classic mapping, it adds Set_Device_Identifier, Status_Date and Set_Type_Name, drops
 * Line_Registration_Status and Phone_Model_Name, and makes Button_Number and StandardDirectoryGUID
 * nullable.
 */
using System;
using System.ComponentModel.DataAnnotations;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
// use self - define
using TableOrViewName=Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using ColumnName=Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.StandardDirectoryCiscoSetList
{
	/// <summary>
	/// Holds no state; its methods are instance members.
	/// </summary>
	public class SchemaName
	{

        /// <summary>
        /// Returns the bare view name, which each Fn method repeats as its prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "StandardDirectoryCiscoSetList";
        }
        /// <summary>
        /// Returns "GUID" by default and "StandardDirectoryCiscoSetList.GUID" when includeTableName
        /// is true; every Fn method below follows this rule.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {            
            string retVal = "GUID";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {            
            string retVal = "Button_Number";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnIPAddress(bool includeTableName = false)
        {            
            string retVal = "IP_Address";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnMACAddress(bool includeTableName = false)
        {            
            string retVal = "MAC_Address";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnDeviceName(bool includeTableName = false)
        {            
            string retVal = "Device_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        /// <summary>
        /// FnSetDeviceIdentifier(true) returns
        /// "StandardDirectoryCiscoSetList.Set_Device_Identifier".
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {            
            string retVal = "Set_Device_Identifier";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnSyncStatus(bool includeTableName = false)
        {            
            string retVal = "Sync_Status";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnStatusDate(bool includeTableName = false)
        {            
            string retVal = "Status_Date";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnSetTypeName(bool includeTableName = false)
        {            
            string retVal = "Set_Type_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnSwitchName(bool includeTableName = false)
        {            
            string retVal = "Switch_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
        public string FnStandardDirectoryGUID(bool includeTableName = false)
        {            
            string retVal = "StandardDirectoryGUID";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetList." + retVal;
            return retVal;
        }
    }


    /// <summary>
    /// Row object. With ExplicitColumns, each property is tied to its column by attribute, so
    /// underscored names such as Set_Type_Name reach SetTypeName.
    /// </summary>
    [Serializable]
    [TableName("StandardDirectoryCiscoSetList")]
    [ExplicitColumns]
    [TableOrView("StandardDirectoryCiscoSetList")]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID is the only non-nullable property here, so a new instance holds Guid.Empty in it.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
        [ColumnName("GUID")]
        public System.Guid GUID { get; set; }
		/// <summary>
		/// Nullable Int16, holding -32768 to 32767 or null, which is narrower than the int used for
		/// the same column in the Classic mapping.
		/// </summary>
		[Unique.Lib.NPoco.Column("Button_Number")]
        [ColumnName("Button_Number")]
        public System.Int16? ButtonNumber { get; set; }
		[Unique.Lib.NPoco.Column("IP_Address")]
        [ColumnName("IP_Address")]
        public string IPAddress { get; set; }
		[Unique.Lib.NPoco.Column("MAC_Address")]
        [ColumnName("MAC_Address")]
        public string MACAddress { get; set; }
		[Unique.Lib.NPoco.Column("Device_Name")]
        [ColumnName("Device_Name")]
        public string DeviceName { get; set; }
		/// <summary>
		/// Set_Device_Identifier is text and has no counterpart in the Classic mapping.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        [ColumnName("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }
		[Unique.Lib.NPoco.Column("Sync_Status")]
        [ColumnName("Sync_Status")]
        public string SyncStatus { get; set; }
		/// <summary>
		/// Status_Date is a nullable DateTime and is null on a new instance.
		/// </summary>
		[Unique.Lib.NPoco.Column("Status_Date")]
        [ColumnName("Status_Date")]
        public System.DateTime? StatusDate { get; set; }
		[Unique.Lib.NPoco.Column("Set_Type_Name")]
        [ColumnName("Set_Type_Name")]
        public string SetTypeName { get; set; }
		[Unique.Lib.NPoco.Column("Switch_Name")]
        [ColumnName("Switch_Name")]
        public string SwitchName { get; set; }
		/// <summary>
		/// Nullable here, whereas the Classic mapping declares it as a plain Guid, so code moving
		/// values between the two must handle null.
		/// </summary>
		[Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        [ColumnName("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID { get; set; }

        /// <summary>
        /// Shallow MemberwiseClone copy. Each property is a value type, nullable value type or
        /// string, so edits to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }



    /// <summary>
    /// Adds no members; it only supplies DTOBasic as CommonQuery's type argument.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
