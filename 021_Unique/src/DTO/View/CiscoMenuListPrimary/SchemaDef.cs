/*
 * Names the CiscoMenuListPrimary view and each of its columns as string constants, so code that
 * builds queries or maps columns can share one spelling of every name.
 */
namespace Unique.DTO.View.CiscoMenuListPrimary
{
 /*
  * View: CiscoMenuListPrimary
  */
 
 public class SchemaDef
 {
  /// <summary>
  /// These are const fields, so their text is compiled into every caller; renaming a column here
  /// takes effect elsewhere only after those callers are rebuilt.
  /// </summary>
  public const string TableOrViewName = "CiscoMenuListPrimary";
  public const string FdGUID = "GUID";
  public const string FdCUCMGUID = "CUCMGUID";
  public const string FdSwitchName = "Switch_Name";
  public const string FdSwitchGUID = "SwitchGUID";
  public const string FdMACAddress = "MAC_Address";
  public const string FdPhoneModel = "Phone_Model";
  public const string FdPhoneTemplate = "Phone_Template";
  public const string FdDirectoryNumber = "Directory_Number";
  public const string FdButtonNumber = "Button_Number";
  public const string FdEndUser = "End_User";
  public const string FdDeviceName = "Device_Name";
  public const string FdDescription = "Description";
  public const string FdDevicePool = "Device_Pool";
  public const string FdIPAddress = "IP_Address";
  public const string FdStatus = "Status";
  public const string FdStatusDate = "Status_Date";
  /// <summary>
  /// Column names keep the view's underscored form, so FdCUCMMiscellaneous1 holds
  /// "CUCM_Miscellaneous_1".
  /// </summary>
  public const string FdCUCMMiscellaneous1 = "CUCM_Miscellaneous_1";
  public const string FdCUCMMiscellaneous2 = "CUCM_Miscellaneous_2";
  public const string FdCUCMMiscellaneous3 = "CUCM_Miscellaneous_3";
  public const string FdCUCMMiscellaneous4 = "CUCM_Miscellaneous_4";
  public const string FdCUCMMiscellaneous5 = "CUCM_Miscellaneous_5";
 };
}
