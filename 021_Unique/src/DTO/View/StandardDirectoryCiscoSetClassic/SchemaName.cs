/*
 * Maps the StandardDirectoryCiscoSetClassic view. SchemaName returns column names, bare or
 * qualified with the view name. DTOBasic holds one row, with each property bound to its column by
 * both the NPoco and reflection column attributes, and Query ties CommonQuery to that DTO. The
 * StandardDirectoryCiscoSetList mapping shares several of these column names but differs in types:
 * here Button_Number and StandardDirectoryGUID are non-nullable.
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


namespace Unique.DTO.View.StandardDirectoryCiscoSetClassic
{
	/// <summary>
	/// Has no fields; create an instance to call its methods.
	/// </summary>
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "StandardDirectoryCiscoSetClassic";
        }
        /// <summary>
        /// FnGUID(true) returns "StandardDirectoryCiscoSetClassic.GUID", and with false or no
        /// argument it returns "GUID". Every Fn method here uses the same prefix rule.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {            
            string retVal = "GUID";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {            
            string retVal = "Button_Number";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnIPAddress(bool includeTableName = false)
        {            
            string retVal = "IP_Address";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnMACAddress(bool includeTableName = false)
        {            
            string retVal = "MAC_Address";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnDeviceName(bool includeTableName = false)
        {            
            string retVal = "Device_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnSyncStatus(bool includeTableName = false)
        {            
            string retVal = "Sync_Status";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        /// <summary>
        /// FnLineRegistrationStatus(true) gives
        /// "StandardDirectoryCiscoSetClassic.Line_Registration_Status".
        /// </summary>
        public string FnLineRegistrationStatus(bool includeTableName = false)
        {            
            string retVal = "Line_Registration_Status";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnPhoneModelName(bool includeTableName = false)
        {            
            string retVal = "Phone_Model_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnSwitchName(bool includeTableName = false)
        {            
            string retVal = "Switch_Name";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
        public string FnStandardDirectoryGUID(bool includeTableName = false)
        {            
            string retVal = "StandardDirectoryGUID";
            if (includeTableName == true) retVal = "StandardDirectoryCiscoSetClassic." + retVal;
            return retVal;
        }
    }


    /// <summary>
    /// Row object. TableName and TableOrView both name the view and ExplicitColumns applies, so
    /// properties map through their attributes, for example IP_Address to IPAddress.
    /// </summary>
    [Serializable]
    [TableName("StandardDirectoryCiscoSetClassic")]
    [ExplicitColumns]
    [TableOrView("StandardDirectoryCiscoSetClassic")]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Lib.NPoco.Column("GUID")]
        [ColumnName("GUID")]
        public System.Guid GUID { get; set; }
		/// <summary>
		/// Non-nullable int, so a new instance holds 0 until set; the SetList mapping types the
		/// same column as a nullable short.
		/// </summary>
		[Unique.Lib.NPoco.Column("Button_Number")]
        [ColumnName("Button_Number")]
        public int ButtonNumber { get; set; }
		/// <summary>
		/// Address values are held as plain strings, and nothing here checks their format.
		/// </summary>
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
		/// Sync_Status and Line_Registration_Status are strings, so status values arrive as text.
		/// </summary>
		[Unique.Lib.NPoco.Column("Sync_Status")]
        [ColumnName("Sync_Status")]
        public string SyncStatus { get; set; }
		[Unique.Lib.NPoco.Column("Line_Registration_Status")]
        [ColumnName("Line_Registration_Status")]
        public string LineRegistrationStatus { get; set; }
		[Unique.Lib.NPoco.Column("Phone_Model_Name")]
        [ColumnName("Phone_Model_Name")]
        public string PhoneModelName { get; set; }
		[Unique.Lib.NPoco.Column("Switch_Name")]
        [ColumnName("Switch_Name")]
        public string SwitchName { get; set; }
		/// <summary>
		/// Non-nullable, so a new instance holds Guid.Empty until set.
		/// </summary>
		[Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        [ColumnName("StandardDirectoryGUID")]
        public System.Guid StandardDirectoryGUID { get; set; }

        /// <summary>
        /// Shallow MemberwiseClone. All properties are value types or strings, so changing the copy
        /// leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }



    /// <summary>
    /// Only fixes CommonQuery's type argument to this DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
