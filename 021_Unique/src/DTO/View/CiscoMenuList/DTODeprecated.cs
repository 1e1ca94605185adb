using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using System.Xml.Serialization;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CiscoMenuList 
{
	/// <summary>
	/// Schema definition.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This DTO's table or view name.
		/// </summary>
		public const string TableOrViewName = "CiscoMenuList";
		/// <summary>
		/// Field name: GUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// Field name: CUCMGUID
		/// </summary>
		public const string FdCUCMGUID = "CUCMGUID";
		/// <summary>
		/// Field name: SwitchName
		/// </summary>
		public const string FdSwitchName = "Switch_Name";
		/// <summary>
		/// Field name: SwitchGUID
		/// </summary>
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// Field name: SiteName
		/// </summary>
		public const string FdSiteName = "Site_Name";
		/// <summary>
		/// Field name: OrganizationGUID
		/// </summary>
		public const string FdOrganizationGUID = "OrganizationGUID";
		/// <summary>
		/// Field name: OrganizationName
		/// </summary>
		public const string FdOrganizationName = "Organization_Name";
		/// <summary>
		/// Field name: MACAddress
		/// </summary>
		public const string FdMACAddress = "MAC_Address";
		/// <summary>
		/// Field name: PhoneModel
		/// </summary>
		public const string FdPhoneModel = "Phone_Model";
		/// <summary>
		/// Field name: PhoneTemplate
		/// </summary>
		public const string FdPhoneTemplate = "Phone_Template";
		/// <summary>
		/// Field name: DirectoryNumber
		/// </summary>
		public const string FdDirectoryNumber = "Directory_Number";
		/// <summary>
		/// Field name: NumberPlanName
		/// </summary>
		public const string FdNumberPlanName = "NumberPlanName";
		/// <summary>
		/// Field name: ButtonNumber
		/// </summary>
		public const string FdButtonNumber = "Button_Number";
		/// <summary>
		/// Field name: EndUser
		/// </summary>
		public const string FdEndUser = "End_User";
		/// <summary>
		/// Field name: DeviceName
		/// </summary>
		public const string FdDeviceName = "Device_Name";
		/// <summary>
		/// Field name: Description
		/// </summary>
		public const string FdDescription = "Description";
		/// <summary>
		/// Field name: DevicePool
		/// </summary>
		public const string FdDevicePool = "Device_Pool";
		/// <summary>
		/// Field name: IPAddress
		/// </summary>
		public const string FdIPAddress = "IP_Address";
		/// <summary>
		/// Field name: Status
		/// </summary>
		public const string FdStatus = "Status";
		/// <summary>
		/// Field name: StatusDate
		/// </summary>
		public const string FdStatusDate = "Status_Date";
		/// <summary>
		/// Field name: CUCMMiscellaneous1
		/// </summary>
		public const string FdCUCMMiscellaneous1 = "CUCM_Miscellaneous_1";
		/// <summary>
		/// Field name: CUCMMiscellaneous2
		/// </summary>
		public const string FdCUCMMiscellaneous2 = "CUCM_Miscellaneous_2";
		/// <summary>
		/// Field name: CUCMMiscellaneous3
		/// </summary>
		public const string FdCUCMMiscellaneous3 = "CUCM_Miscellaneous_3";
		/// <summary>
		/// Field name: CUCMMiscellaneous4
		/// </summary>
		public const string FdCUCMMiscellaneous4 = "CUCM_Miscellaneous_4";
		/// <summary>
		/// Field name: CUCMMiscellaneous5
		/// </summary>
		public const string FdCUCMMiscellaneous5 = "CUCM_Miscellaneous_5";
		/// <summary>
		/// Field name: Publishing
		/// </summary>
		public const string FdPublishing = "Publishing";
	} // end of class SchemaDef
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
			// This must equal SchemaDef.TableOrViewName and the attributes on DTOBasic. SchemaDef
			// holds each name as a const, which the compiler copies into every calling assembly.
			// After a change, those callers keep the old text until they are rebuilt, while the
			// strings from these methods come from this assembly at run time.
			return "CiscoMenuList";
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
			// Each Fn method here returns the same text as the matching SchemaDef constant,
			// optionally prefixed; FnGUID() equals SchemaDef.FdGUID. The two copies are kept by
			// hand, so edit them together.
			var GUID = "GUID";
			if (includeTableName)
			{
				// The prefix is the bare view name and a dot, with no quoting, e.g.
				// "CiscoMenuList.GUID". CiscoMenuListPrimary uses the same column names, so a join
				// of the two views needs the prefix on every shared column.
				GUID = "CiscoMenuList." + GUID;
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
				CUCMGUID = "CiscoMenuList." + CUCMGUID;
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
			// FnSwitchName(true) gives "CiscoMenuList.Switch_Name". The property name SwitchName
			// is not the column name here.
			var SwitchName = "Switch_Name";
			if (includeTableName)
			{
				SwitchName = "CiscoMenuList." + SwitchName;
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
			var SwitchGUID = "SwitchGUID";
			if (includeTableName)
			{
				SwitchGUID = "CiscoMenuList." + SwitchGUID;
			}
			return SwitchGUID;
		}
		/// <summary>
		/// Get column name of SiteName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SiteName.</returns>
		public string FnSiteName(bool includeTableName = false)
		{
			// Site_Name, OrganizationGUID and Organization_Name have no counterpart in
			// CiscoMenuListPrimary. A query written for both views can use these columns only
			// against this one.
			var SiteName = "Site_Name";
			if (includeTableName)
			{
				SiteName = "CiscoMenuList." + SiteName;
			}
			return SiteName;
		}
		/// <summary>
		/// Get column name of OrganizationGUID.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of OrganizationGUID.</returns>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			// This column has no underscore, although Organization_Name has one. Copy the spelling
			// from SchemaDef rather than deriving it.
			var OrganizationGUID = "OrganizationGUID";
			if (includeTableName)
			{
				OrganizationGUID = "CiscoMenuList." + OrganizationGUID;
			}
			return OrganizationGUID;
		}
		/// <summary>
		/// Get column name of OrganizationName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of OrganizationName.</returns>
		public string FnOrganizationName(bool includeTableName = false)
		{
			var OrganizationName = "Organization_Name";
			if (includeTableName)
			{
				OrganizationName = "CiscoMenuList." + OrganizationName;
			}
			return OrganizationName;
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
				MACAddress = "CiscoMenuList." + MACAddress;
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
				PhoneModel = "CiscoMenuList." + PhoneModel;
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
				PhoneTemplate = "CiscoMenuList." + PhoneTemplate;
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
				DirectoryNumber = "CiscoMenuList." + DirectoryNumber;
			}
			return DirectoryNumber;
		}
		/// <summary>
		/// Get column name of NumberPlanName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of NumberPlanName.</returns>
		public string FnNumberPlanName(bool includeTableName = false)
		{
			// NumberPlanName has no underscore, unlike the neighbouring Directory_Number and
			// Button_Number.
			var NumberPlanName = "NumberPlanName";
			if (includeTableName)
			{
				NumberPlanName = "CiscoMenuList." + NumberPlanName;
			}
			return NumberPlanName;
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
				ButtonNumber = "CiscoMenuList." + ButtonNumber;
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
				EndUser = "CiscoMenuList." + EndUser;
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
				DeviceName = "CiscoMenuList." + DeviceName;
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
			// Description also appears in CiscoMenuListPrimary and CiscoGatewayEndpointAndDomain.
			// Pass true whenever two of them meet in one query.
			var Description = "Description";
			if (includeTableName)
			{
				Description = "CiscoMenuList." + Description;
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
				DevicePool = "CiscoMenuList." + DevicePool;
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
				IPAddress = "CiscoMenuList." + IPAddress;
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
				Status = "CiscoMenuList." + Status;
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
				StatusDate = "CiscoMenuList." + StatusDate;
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
				CUCMMiscellaneous1 = "CiscoMenuList." + CUCMMiscellaneous1;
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
				CUCMMiscellaneous2 = "CiscoMenuList." + CUCMMiscellaneous2;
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
				CUCMMiscellaneous3 = "CiscoMenuList." + CUCMMiscellaneous3;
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
				CUCMMiscellaneous4 = "CiscoMenuList." + CUCMMiscellaneous4;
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
				CUCMMiscellaneous5 = "CiscoMenuList." + CUCMMiscellaneous5;
			}
			return CUCMMiscellaneous5;
		}
		/// <summary>
		/// Get column name of Publishing.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of Publishing.</returns>
		public string FnPublishing(bool includeTableName = false)
		{
			// DTOBasic reads this column into a non-nullable byte, so only values from 0 to 255
			// fit.
			var Publishing = "Publishing";
			if (includeTableName)
			{
				Publishing = "CiscoMenuList." + Publishing;
			}
			return Publishing;
		}
	} // SchemaName class
	/// <summary>
	/// This is a read-only row of the CiscoMenuList view. ExplicitColumns makes NPoco map only
	/// properties that carry its Column attribute. Each property also carries a second Column
	/// attribute from Unique.Utilities naming the same column, and the two must stay equal. GUID
	/// and SwitchGUID are non-nullable Guid, while CUCMGUID and OrganizationGUID allow null.
	/// </summary>
	[Serializable]
	[TableOrView("CiscoMenuList")]
	[TableName("CiscoMenuList")]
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
		/// <summary> CiscoMenu.GUID </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		/// <summary>
		/// Site_Name, OrganizationGUID and Organization_Name exist only in this view, not in
		/// CiscoMenuListPrimary. OrganizationGUID is nullable, so a NULL in that column reads back
		/// as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Site_Name")]
		[Unique.Lib.NPoco.Column("Site_Name")]
		public string SiteName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.MACAddress </summary>
		[Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
		[Unique.Lib.NPoco.Column("MAC_Address")]
		public string MACAddress { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.PhoneModel </summary>
		[Unique.Utilities.DTO.Reflection.Column("Phone_Model")]
		[Unique.Lib.NPoco.Column("Phone_Model")]
		public string PhoneModel { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.PhoneTemplate </summary>
		[Unique.Utilities.DTO.Reflection.Column("Phone_Template")]
		[Unique.Lib.NPoco.Column("Phone_Template")]
		public string PhoneTemplate { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.DirectoryNumber </summary>
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }
		/// <summary> Phone_Info_Vw.NumberPlanName </summary>
		[Unique.Utilities.DTO.Reflection.Column("NumberPlanName")]
		[Unique.Lib.NPoco.Column("NumberPlanName")]
		public string NumberPlanName { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.ButtonNumber </summary>
		[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public int? ButtonNumber { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.EndUser </summary>
		[Unique.Utilities.DTO.Reflection.Column("End_User")]
		[Unique.Lib.NPoco.Column("End_User")]
		public string EndUser { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.DeviceName </summary>
		[Unique.Utilities.DTO.Reflection.Column("Device_Name")]
		[Unique.Lib.NPoco.Column("Device_Name")]
		public string DeviceName { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Description </summary>
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.DevicePool </summary>
		[Unique.Utilities.DTO.Reflection.Column("Device_Pool")]
		[Unique.Lib.NPoco.Column("Device_Pool")]
		public string DevicePool { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.IPAddress </summary>
		[Unique.Utilities.DTO.Reflection.Column("IP_Address")]
		[Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Status </summary>
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public string Status { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.StatusDate </summary>
		[Unique.Utilities.DTO.Reflection.Column("Status_Date")]
		[Unique.Lib.NPoco.Column("Status_Date")]
		public DateTime? StatusDate { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Miscellaneous1 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_1")]
		public string CUCMMiscellaneous1 { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Miscellaneous2 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_2")]
		public string CUCMMiscellaneous2 { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Miscellaneous3 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_3")]
		public string CUCMMiscellaneous3 { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Miscellaneous4 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_4")]
		public string CUCMMiscellaneous4 { get; set; }
		/// <summary> Cisco_Telecom_Line_Vw.Miscellaneous5 </summary>
		[Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("CUCM_Miscellaneous_5")]
		public string CUCMMiscellaneous5 { get; set; }
		/// <summary> Phone_Info_Vw.Publishing </summary>
		[Unique.Utilities.DTO.Reflection.Column("Publishing")]
		[Unique.Lib.NPoco.Column("Publishing")]
		public byte Publishing { get; set; }

		/// <summary>
		/// Make a copied <see cref="DTOBasic"/> instance.
		/// </summary>
		/// <returns>A copied <see cref="DTOBasic"/> instance.</returns>
		public DTOBasic Copy()
		{
			// This is a shallow copy made with MemberwiseClone. All fields are value types,
			// nullable value types or immutable strings, so the copy shares no state that either
			// side can change.
			return (DTOBasic)this.MemberwiseClone();
		}
	} // end of DTOBasic class

	/// <summary>
	/// This adds nothing to CommonQuery; it names the generic query over this namespace's DTOBasic.
	/// CiscoMenuListPrimary declares a Query with the same name, so using directives for both
	/// namespaces make the short name ambiguous.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
} // end of namespace
