using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using System.Xml.Serialization;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CiscoMenuListPrimary 
{
	/// <summary>
	/// Name of this DTO's table or view and its field names as string constants.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get name of this DTO's table or view.
		/// </summary>
		/// <returns>Name of this DTO's table or view.</returns>
		public string TableOrViewName()
		{
			// The view name returned here must match the TableOrView and TableName attributes on
			// DTOBasic below and the prefix written into every Fn method. All four are separate
			// literals, so renaming the view means editing each one.
			return "CiscoMenuListPrimary";
		}
		/// <summary>
		/// Get column name of GUID.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of GUID.</returns>
		public string FnGUID(bool includeTableName = false)
		{
			// Every Fn method returns the database column name, which is not always the property
			// name. Here the two agree, but FnSwitchName returns "Switch_Name" for the property
			// SwitchName. Build SQL text from these results, not from property names.
			var GUID = "GUID";
			if (includeTableName)
			{
				// The prefix is the bare view name and a dot, with no quoting, e.g.
				// "CiscoMenuListPrimary.GUID". Use it when this view is joined to another view
				// that has a column of the same name. CiscoMenuList exposes GUID and most of the
				// other columns here under identical names.
				GUID = "CiscoMenuListPrimary." + GUID;
			}
			return GUID;
		}
		/// <summary>
		/// Get column name of CUCMGUID.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMGUID.</returns>
		public string FnCUCMGUID(bool includeTableName = false)
		{
			var CUCMGUID = "CUCMGUID";
			if (includeTableName)
			{
				CUCMGUID = "CiscoMenuListPrimary." + CUCMGUID;
			}
			return CUCMGUID;
		}
		/// <summary>
		/// Get column name of SwitchName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SwitchName.</returns>
		public string FnSwitchName(bool includeTableName = false)
		{
			// The column is underscored. FnSwitchName() gives "Switch_Name" and FnSwitchName(true)
			// gives "CiscoMenuListPrimary.Switch_Name".
			var SwitchName = "Switch_Name";
			if (includeTableName)
			{
				SwitchName = "CiscoMenuListPrimary." + SwitchName;
			}
			return SwitchName;
		}
		/// <summary>
		/// Get column name of SwitchGUID.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SwitchGUID.</returns>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			// Unlike Switch_Name, this column has no underscore, so no fixed rule turns a property
			// name into its column name. Copy the spelling from the Column attributes on DTOBasic.
			var SwitchGUID = "SwitchGUID";
			if (includeTableName)
			{
				SwitchGUID = "CiscoMenuListPrimary." + SwitchGUID;
			}
			return SwitchGUID;
		}
		/// <summary>
		/// Get column name of MACAddress.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of MACAddress.</returns>
		public string FnMACAddress(bool includeTableName = false)
		{
			var MACAddress = "MAC_Address";
			if (includeTableName)
			{
				MACAddress = "CiscoMenuListPrimary." + MACAddress;
			}
			return MACAddress;
		}
		/// <summary>
		/// Get column name of PhoneModel.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of PhoneModel.</returns>
		public string FnPhoneModel(bool includeTableName = false)
		{
			var PhoneModel = "Phone_Model";
			if (includeTableName)
			{
				PhoneModel = "CiscoMenuListPrimary." + PhoneModel;
			}
			return PhoneModel;
		}
		/// <summary>
		/// Get column name of PhoneTemplate.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of PhoneTemplate.</returns>
		public string FnPhoneTemplate(bool includeTableName = false)
		{
			var PhoneTemplate = "Phone_Template";
			if (includeTableName)
			{
				PhoneTemplate = "CiscoMenuListPrimary." + PhoneTemplate;
			}
			return PhoneTemplate;
		}
		/// <summary>
		/// Get column name of DirectoryNumber.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of DirectoryNumber.</returns>
		public string FnDirectoryNumber(bool includeTableName = false)
		{
			var DirectoryNumber = "Directory_Number";
			if (includeTableName)
			{
				DirectoryNumber = "CiscoMenuListPrimary." + DirectoryNumber;
			}
			return DirectoryNumber;
		}
		/// <summary>
		/// Get column name of ButtonNumber.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of ButtonNumber.</returns>
		public string FnButtonNumber(bool includeTableName = false)
		{
			var ButtonNumber = "Button_Number";
			if (includeTableName)
			{
				ButtonNumber = "CiscoMenuListPrimary." + ButtonNumber;
			}
			return ButtonNumber;
		}
		/// <summary>
		/// Get column name of EndUser.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of EndUser.</returns>
		public string FnEndUser(bool includeTableName = false)
		{
			var EndUser = "End_User";
			if (includeTableName)
			{
				EndUser = "CiscoMenuListPrimary." + EndUser;
			}
			return EndUser;
		}
		/// <summary>
		/// Get column name of DeviceName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of DeviceName.</returns>
		public string FnDeviceName(bool includeTableName = false)
		{
			var DeviceName = "Device_Name";
			if (includeTableName)
			{
				DeviceName = "CiscoMenuListPrimary." + DeviceName;
			}
			return DeviceName;
		}
		/// <summary>
		/// Get column name of Description.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of Description.</returns>
		public string FnDescription(bool includeTableName = false)
		{
			// Description is also a column of CiscoMenuList and CiscoGatewayEndpointAndDomain. In
			// a join of any two of these views, pass true so the name is not ambiguous.
			var Description = "Description";
			if (includeTableName)
			{
				Description = "CiscoMenuListPrimary." + Description;
			}
			return Description;
		}
		/// <summary>
		/// Get column name of DevicePool.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of DevicePool.</returns>
		public string FnDevicePool(bool includeTableName = false)
		{
			var DevicePool = "Device_Pool";
			if (includeTableName)
			{
				DevicePool = "CiscoMenuListPrimary." + DevicePool;
			}
			return DevicePool;
		}
		/// <summary>
		/// Get column name of IPAddress.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of IPAddress.</returns>
		public string FnIPAddress(bool includeTableName = false)
		{
			var IPAddress = "IP_Address";
			if (includeTableName)
			{
				IPAddress = "CiscoMenuListPrimary." + IPAddress;
			}
			return IPAddress;
		}
		/// <summary>
		/// Get column name of Status.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of Status.</returns>
		public string FnStatus(bool includeTableName = false)
		{
			var Status = "Status";
			if (includeTableName)
			{
				Status = "CiscoMenuListPrimary." + Status;
			}
			return Status;
		}
		/// <summary>
		/// Get column name of StatusDate.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of StatusDate.</returns>
		public string FnStatusDate(bool includeTableName = false)
		{
			var StatusDate = "Status_Date";
			if (includeTableName)
			{
				StatusDate = "CiscoMenuListPrimary." + StatusDate;
			}
			return StatusDate;
		}
		/// <summary>
		/// Get column name of CUCMMiscellaneous1.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMMiscellaneous1.</returns>
		public string FnCUCMMiscellaneous1(bool includeTableName = false)
		{
			// The numbered columns keep an underscore before the digit: property
			// CUCMMiscellaneous1 maps to column CUCM_Miscellaneous_1, and so on up to 5.
			var CUCMMiscellaneous1 = "CUCM_Miscellaneous_1";
			if (includeTableName)
			{
				CUCMMiscellaneous1 = "CiscoMenuListPrimary." + CUCMMiscellaneous1;
			}
			return CUCMMiscellaneous1;
		}
		/// <summary>
		/// Get column name of CUCMMiscellaneous2.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMMiscellaneous2.</returns>
		public string FnCUCMMiscellaneous2(bool includeTableName = false)
		{
			var CUCMMiscellaneous2 = "CUCM_Miscellaneous_2";
			if (includeTableName)
			{
				CUCMMiscellaneous2 = "CiscoMenuListPrimary." + CUCMMiscellaneous2;
			}
			return CUCMMiscellaneous2;
		}
		/// <summary>
		/// Get column name of CUCMMiscellaneous3.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMMiscellaneous3.</returns>
		public string FnCUCMMiscellaneous3(bool includeTableName = false)
		{
			var CUCMMiscellaneous3 = "CUCM_Miscellaneous_3";
			if (includeTableName)
			{
				CUCMMiscellaneous3 = "CiscoMenuListPrimary." + CUCMMiscellaneous3;
			}
			return CUCMMiscellaneous3;
		}
		/// <summary>
		/// Get column name of CUCMMiscellaneous4.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMMiscellaneous4.</returns>
		public string FnCUCMMiscellaneous4(bool includeTableName = false)
		{
			var CUCMMiscellaneous4 = "CUCM_Miscellaneous_4";
			if (includeTableName)
			{
				CUCMMiscellaneous4 = "CiscoMenuListPrimary." + CUCMMiscellaneous4;
			}
			return CUCMMiscellaneous4;
		}
		/// <summary>
		/// Get column name of CUCMMiscellaneous5.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CUCMMiscellaneous5.</returns>
		public string FnCUCMMiscellaneous5(bool includeTableName = false)
		{
			var CUCMMiscellaneous5 = "CUCM_Miscellaneous_5";
			if (includeTableName)
			{
				CUCMMiscellaneous5 = "CiscoMenuListPrimary." + CUCMMiscellaneous5;
			}
			return CUCMMiscellaneous5;
		}
	} // SchemaName class
	/// <summary>
	/// This is a read-only row of the CiscoMenuListPrimary view. With ExplicitColumns, NPoco maps
	/// only properties that carry its Column attribute, so a property added without one is neither
	/// read nor written. Each property carries two Column attributes naming the same column. Keep
	/// them equal to each other and to the matching Fn method in SchemaName.
	/// </summary>
	[Serializable]
	[TableOrView("CiscoMenuListPrimary")]
	[TableName("CiscoMenuListPrimary")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary> CiscoMenuList.GUID </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		/// <summary> CiscoMenus.CUCMGUID </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCMGUID")]
		[Unique.Lib.NPoco.Column("CUCMGUID")]
		public System.Guid? CUCMGUID { get; set; }
		/// <summary> CiscoMenus.Name </summary>
		[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
		[Unique.Lib.NPoco.Column("Switch_Name")]
		public string SwitchName { get; set; }
		/// <summary> CiscoMenus.GUID </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		/// <summary> CiscoMenuList.MACAddress </summary>
		[Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
		[Unique.Lib.NPoco.Column("MAC_Address")]
		public string MACAddress { get; set; }
		/// <summary> CiscoMenuList.PhoneModel </summary>
		[Unique.Utilities.DTO.Reflection.Column("Phone_Model")]
		[Unique.Lib.NPoco.Column("Phone_Model")]
		public string PhoneModel { get; set; }
		/// <summary> CiscoMenuList.PhoneTemplate </summary>
		[Unique.Utilities.DTO.Reflection.Column("Phone_Template")]
		[Unique.Lib.NPoco.Column("Phone_Template")]
		public string PhoneTemplate { get; set; }
		/// <summary> CiscoMenuList.DirectoryNumber </summary>
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }
		/// <summary> CiscoMenuList.ButtonNumber </summary>
		[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public int? ButtonNumber { get; set; }
		/// <summary> CiscoMenuList.EndUser </summary>
		[Unique.Utilities.DTO.Reflection.Column("End_User")]
		[Unique.Lib.NPoco.Column("End_User")]
		public string EndUser { get; set; }
		/// <summary> CiscoMenuList.DeviceName </summary>
		[Unique.Utilities.DTO.Reflection.Column("Device_Name")]
		[Unique.Lib.NPoco.Column("Device_Name")]
		public string DeviceName { get; set; }
		/// <summary> CiscoMenuList.Description </summary>
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }
		/// <summary> CiscoMenuList.DevicePool </summary>
		[Unique.Utilities.DTO.Reflection.Column("Device_Pool")]
		[Unique.Lib.NPoco.Column("Device_Pool")]
		public string DevicePool { get; set; }
		/// <summary> CiscoMenuList.IPAddress </summary>
		[Unique.Utilities.DTO.Reflection.Column("IP_Address")]
		[Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress { get; set; }
		/// <summary> CiscoMenuList.Status </summary>
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public string Status { get; set; }
		/// <summary> CiscoMenuList.StatusDate </summary>
		[Unique.Utilities.DTO.Reflection.Column("Status_Date")]
		[Unique.Lib.NPoco.Column("Status_Date")]
		public DateTime? StatusDate { get; set; }
		/// <summary> CiscoMenuList.CUCMMiscellaneous1 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_1")]
		public string CUCMMiscellaneous1 { get; set; }
		/// <summary> CiscoMenuList.CUCMMiscellaneous2 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_2")]
		public string CUCMMiscellaneous2 { get; set; }
		/// <summary> CiscoMenuList.CUCMMiscellaneous3 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_3")]
		public string CUCMMiscellaneous3 { get; set; }
		/// <summary> CiscoMenuList.CUCMMiscellaneous4 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_4")]
		public string CUCMMiscellaneous4 { get; set; }
		/// <summary> CiscoMenuList.CUCMMiscellaneous5 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_5")]
		public string CUCMMiscellaneous5 { get; set; }

		/// <summary>
		/// Make a copied <see cref="DTOBasic"/> instance.
		/// </summary>
		/// <returns>A copied <see cref="DTOBasic"/> instance.</returns>
		public DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy. Every field is a value type, a nullable value
			// type or an immutable string, so changing the copy never changes the original. A
			// property of a mutable reference type added later would be shared by both.
			return (DTOBasic)this.MemberwiseClone();
		}
	} // end of DTOBasic class

	/// <summary>
	/// This adds nothing to CommonQuery; it gives the generic query over this view's DTOBasic a
	/// name inside this namespace. The other view namespaces declare classes with the same names,
	/// so callers tell them apart by namespace.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
} // end of namespace
