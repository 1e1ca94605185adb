/*
 * Maps one database table row to a plain object and supplies that table's column names as strings
 * for building SQL text. SchemaName holds no state. Each of its forty methods returns one column
 * name, optionally prefixed with the table name and a dot. The string each method returns is the
 * same literal that the matching DTOBasic property carries in its two Column attributes. DTOBasic
 * pairs the NPoco table, primary-key and explicit-column attributes with a parallel set from the
 * program's own reflection namespace, so both mappers see the same names. Nothing here talks to
 * the database or needs calls in any order, and Copy gives a detached duplicate of a row object.
 */
#pragma warning disable CS0168 // Variable is declared but never used
#pragma warning disable CS1591 //Missing XML comment for publicly visible type or member
#pragma warning disable IDE1006 // Naming Styles

using System;
using System.Data.SqlClient;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoDeviceInformationGroup
{
   /// <summary>
   /// SchemaName has no fields, so every instance gives the same answers. Each Fn method writes the
   /// table-name prefix as its own literal rather than calling TableOrViewName, so renaming the
   /// table means editing every method here and both table attributes on DTOBasic together.
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Returns the bare table name with no schema prefix, brackets or quotes, e.g.
      /// "CiscoDeviceInformationGroup", usable as is in a FROM or JOIN clause.
      /// </summary>
      public string TableOrViewName()
      {
         return "CiscoDeviceInformationGroup";
      }
      /// <summary>
      /// With includeTableName true the result is "CiscoDeviceInformationGroup.GUID", which keeps
      /// the key column unambiguous in a query whose other tables also have a GUID column; the
      /// default call FnGUID() yields plain "GUID".
      /// </summary>
      public string FnGUID(bool includeTableName = false)
      {
         // The variable starts as the bare column name and is rewritten only when qualification is
         // asked for, so both branches share the single return below.
         string retVal = "GUID";

         // Neither branch adds brackets or quotes; every name in this class is made only of
         // letters and underscores, so it can be used unquoted.
         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// CiscoPhoneGuid, like GUID, backs a non-nullable Guid property on DTOBasic, so this column
      /// always has a value on the object side.
      /// </summary>
      public string FnCiscoPhoneGuid(bool includeTableName = false)
      {
         string retVal = "CiscoPhoneGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// From here on, many column names put underscores between words (Device_Is_Enabled) while
      /// the method and property names drop them, so the column text cannot be rebuilt from the C#
      /// name and must come from these methods.
      /// </summary>
      public string FnDeviceIsEnabled(bool includeTableName = false)
      {
         string retVal = "Device_Is_Enabled";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnDeviceIsTrusted(bool includeTableName = false)
      {
         string retVal = "Device_Is_Trusted";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnDeviceName(bool includeTableName = false)
      {
         string retVal = "Device_Name";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// Description is one of only three string-valued columns, with Device_Name and
      /// Phone_Load_Name; the rest hold Guid, bool or byte values on DTOBasic.
      /// </summary>
      public string FnDescription(bool includeTableName = false)
      {
         string retVal = "Description";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnDevicePoolGuid(bool includeTableName = false)
      {
         string retVal = "DevicePoolGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnCommonDeviceConfigurationGuid(bool includeTableName = false)
      {
         string retVal = "CommonDeviceConfigurationGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnSoftkeyTemplateGuid(bool includeTableName = false)
      {
         string retVal = "SoftkeyTemplateGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnCommonPhoneProfileGuid(bool includeTableName = false)
      {
         string retVal = "CommonPhoneProfileGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnCallingSearchSpaceGuid(bool includeTableName = false)
      {
         string retVal = "CallingSearchSpaceGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnAARCallingSearchSpaceGuid(bool includeTableName = false)
      {
         string retVal = "AARCallingSearchSpaceGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnMediaResourceGroupListGuid(bool includeTableName = false)
      {
         string retVal = "MediaResourceGroupListGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnUserHoldMohAudioSourceGuid(bool includeTableName = false)
      {
         string retVal = "UserHoldMohAudioSourceGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnNetworkHoldMohAudioSourceGuid(bool includeTableName = false)
      {
         string retVal = "NetworkHoldMohAudioSourceGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnLocationGuid(bool includeTableName = false)
      {
         string retVal = "LocationGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnAARGroupGuid(bool includeTableName = false)
      {
         string retVal = "AARGroupGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnUserLocaleGuid(bool includeTableName = false)
      {
         string retVal = "UserLocaleGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnNetworkLocaleGuid(bool includeTableName = false)
      {
         string retVal = "NetworkLocaleGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// Built_In_Bridge starts the run of columns that DTOBasic holds as byte?, a raw small number
      /// or null, with no named meaning attached in this file.
      /// </summary>
      public string FnBuiltInBridge(bool includeTableName = false)
      {
         string retVal = "Built_In_Bridge";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnPrivacy(bool includeTableName = false)
      {
         string retVal = "Privacy";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnDeviceMobilityMode(bool includeTableName = false)
      {
         string retVal = "Device_Mobility_Mode";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// Owner and OwnerUserIdGuid, just below, are two separate columns: the first maps to byte?,
      /// the second to Guid?, and nothing here keeps them consistent with each other.
      /// </summary>
      public string FnOwner(bool includeTableName = false)
      {
         string retVal = "Owner";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnOwnerUserIdGuid(bool includeTableName = false)
      {
         string retVal = "OwnerUserIdGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnPhonePersonalization(bool includeTableName = false)
      {
         string retVal = "Phone_Personalization";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnServicesProvisioningGuid(bool includeTableName = false)
      {
         string retVal = "ServicesProvisioningGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnPhoneLoadName(bool includeTableName = false)
      {
         string retVal = "Phone_Load_Name";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnSingleButtonBargeGuid(bool includeTableName = false)
      {
         string retVal = "SingleButtonBargeGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnJoinAcrossLines(bool includeTableName = false)
      {
         string retVal = "Join_Across_Lines";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnUserTrustedRelayPoint(bool includeTableName = false)
      {
         string retVal = "User_Trusted_Relay_Point";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnBLFAudibleAlertSettingPhoneIdle(bool includeTableName = false)
      {
         string retVal = "BLF_Audible_Alert_Setting_Phone_Idle";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnBLFAudibleAlertSettingPhoneBusy(bool includeTableName = false)
      {
         string retVal = "BLF_Audible_Alert_Setting_Phone_Busy";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnAlwaysUsePrimeLine(bool includeTableName = false)
      {
         string retVal = "Always_Use_Prime_Line";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// The column name keeps the lower-case "for" of the C# name exactly,
      /// Always_Use_Prime_Line_for_Voice_Message, so a case-sensitive comparison must use this
      /// casing.
      /// </summary>
      public string FnAlwaysUsePrimeLineforVoiceMessage(bool includeTableName = false)
      {
         string retVal = "Always_Use_Prime_Line_for_Voice_Message";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnGeolocationGuid(bool includeTableName = false)
      {
         string retVal = "GeolocationGuid";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// The column keeps its mixed casing, "of" and "from" in lower case, matching the property
      /// AllowControlofDevicefromCTI; from here to the end each column maps to bool?.
      /// </summary>
      public string FnAllowControlofDevicefromCTI(bool includeTableName = false)
      {
         string retVal = "Allow_Control_of_Device_from_CTI";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnLoggedIntoHuntGroup(bool includeTableName = false)
      {
         string retVal = "Logged_Into_Hunt_Group";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnRemoteDevice(bool includeTableName = false)
      {
         string retVal = "Remote_Device";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      public string FnProtectedDevice(bool includeTableName = false)
      {
         string retVal = "Protected_Device";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }
      /// <summary>
      /// This is the last of the forty column methods; a new column needs a method here and a
      /// matching property with both Column attributes on DTOBasic, or the two lists no longer line
      /// up.
      /// </summary>
      public string FnRequireOffPremiseLocation(bool includeTableName = false)
      {
         string retVal = "Require_Off_Premise_Location";

         if (includeTableName)
         {
            retVal = "CiscoDeviceInformationGroup." + retVal;
         }
         return retVal;
      }

   }
}
namespace Unique.DTO.Table.CiscoDeviceInformationGroup
{
   /// <summary>
   /// Serializable marks the type for .NET runtime serialization, which works here because every
   /// member is a value type, a nullable value type or a string. The program's TableOrViewAttribute
   /// and NPoco's TableName carry the same table literal independently, so changing one without the
   /// other makes the two mappers disagree.
   /// </summary>
   [Serializable()]
   [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CiscoDeviceInformationGroup")]
   [TableName("CiscoDeviceInformationGroup")]
   [PrimaryKey("GUID")]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      /// <summary>
      /// A new DTOBasic holds Guid.Empty here because nothing in the class assigns a key; a caller
      /// has to set it before the object can stand for a distinct row.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
      [Column("GUID")]
      public Guid GUID { get; set; }
      /// <summary>
      /// CiscoPhoneGuid, DeviceIsEnabled and DeviceIsTrusted are non-nullable, so a fresh instance
      /// holds Guid.Empty and false for them and cannot express a missing value, unlike the Guid?,
      /// byte? and bool? members further down.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("CiscoPhoneGuid")]
      [Column("CiscoPhoneGuid")]
      public Guid CiscoPhoneGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Is_Enabled")]
      [Column("Device_Is_Enabled")]
      public bool DeviceIsEnabled { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Is_Trusted")]
      [Column("Device_Is_Trusted")]
      public bool DeviceIsTrusted { get; set; }
      /// <summary>
      /// String properties default to null on a new instance; no length limit, trimming or
      /// empty-string check is applied here.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Name")]
      [Column("Device_Name")]
      public string DeviceName { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
      [Column("Description")]
      public string Description { get; set; }
      /// <summary>
      /// The Guid? properties from here on may be null, meaning no value is set; Guid.Empty is a
      /// distinct non-null value, and code comparing these must not treat the two as the same.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("DevicePoolGuid")]
      [Column("DevicePoolGuid")]
      public Guid? DevicePoolGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("CommonDeviceConfigurationGuid")]
      [Column("CommonDeviceConfigurationGuid")]
      public Guid? CommonDeviceConfigurationGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("SoftkeyTemplateGuid")]
      [Column("SoftkeyTemplateGuid")]
      public Guid? SoftkeyTemplateGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("CommonPhoneProfileGuid")]
      [Column("CommonPhoneProfileGuid")]
      public Guid? CommonPhoneProfileGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallingSearchSpaceGuid")]
      [Column("CallingSearchSpaceGuid")]
      public Guid? CallingSearchSpaceGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("AARCallingSearchSpaceGuid")]
      [Column("AARCallingSearchSpaceGuid")]
      public Guid? AARCallingSearchSpaceGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("MediaResourceGroupListGuid")]
      [Column("MediaResourceGroupListGuid")]
      public Guid? MediaResourceGroupListGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserHoldMohAudioSourceGuid")]
      [Column("UserHoldMohAudioSourceGuid")]
      public Guid? UserHoldMohAudioSourceGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("NetworkHoldMohAudioSourceGuid")]
      [Column("NetworkHoldMohAudioSourceGuid")]
      public Guid? NetworkHoldMohAudioSourceGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("LocationGuid")]
      [Column("LocationGuid")]
      public Guid? LocationGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("AARGroupGuid")]
      [Column("AARGroupGuid")]
      public Guid? AARGroupGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserLocaleGuid")]
      [Column("UserLocaleGuid")]
      public Guid? UserLocaleGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("NetworkLocaleGuid")]
      [Column("NetworkLocaleGuid")]
      public Guid? NetworkLocaleGuid { get; set; }
      /// <summary>
      /// byte? holds 0 to 255 or null; the stored number reaches callers unchanged, and setting a
      /// value outside that range is a compile-time or conversion error in C#, not something this
      /// class checks.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Built_In_Bridge")]
      [Column("Built_In_Bridge")]
      public byte? BuiltInBridge { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Privacy")]
      [Column("Privacy")]
      public byte? Privacy { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Mobility_Mode")]
      [Column("Device_Mobility_Mode")]
      public byte? DeviceMobilityMode { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Owner")]
      [Column("Owner")]
      public byte? Owner { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("OwnerUserIdGuid")]
      [Column("OwnerUserIdGuid")]
      public Guid? OwnerUserIdGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Personalization")]
      [Column("Phone_Personalization")]
      public byte? PhonePersonalization { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServicesProvisioningGuid")]
      [Column("ServicesProvisioningGuid")]
      public Guid? ServicesProvisioningGuid { get; set; }
      /// <summary>
      /// PhoneLoadName is the third string column, also null on a new instance.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Load_Name")]
      [Column("Phone_Load_Name")]
      public string PhoneLoadName { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("SingleButtonBargeGuid")]
      [Column("SingleButtonBargeGuid")]
      public Guid? SingleButtonBargeGuid { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Join_Across_Lines")]
      [Column("Join_Across_Lines")]
      public byte? JoinAcrossLines { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("User_Trusted_Relay_Point")]
      [Column("User_Trusted_Relay_Point")]
      public byte? UserTrustedRelayPoint { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("BLF_Audible_Alert_Setting_Phone_Idle")]
      [Column("BLF_Audible_Alert_Setting_Phone_Idle")]
      public byte? BLFAudibleAlertSettingPhoneIdle { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("BLF_Audible_Alert_Setting_Phone_Busy")]
      [Column("BLF_Audible_Alert_Setting_Phone_Busy")]
      public byte? BLFAudibleAlertSettingPhoneBusy { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Always_Use_Prime_Line")]
      [Column("Always_Use_Prime_Line")]
      public byte? AlwaysUsePrimeLine { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Always_Use_Prime_Line_for_Voice_Message")]
      [Column("Always_Use_Prime_Line_for_Voice_Message")]
      public byte? AlwaysUsePrimeLineforVoiceMessage { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("GeolocationGuid")]
      [Column("GeolocationGuid")]
      public Guid? GeolocationGuid { get; set; }
      /// <summary>
      /// The last five columns are three-state: true, false or null. Code that tests them must
      /// handle null on its own, for example with == true, since a bool? cannot be used directly as
      /// an if condition.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Control_of_Device_from_CTI")]
      [Column("Allow_Control_of_Device_from_CTI")]
      public bool? AllowControlofDevicefromCTI { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Logged_Into_Hunt_Group")]
      [Column("Logged_Into_Hunt_Group")]
      public bool? LoggedIntoHuntGroup { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remote_Device")]
      [Column("Remote_Device")]
      public bool? RemoteDevice { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Protected_Device")]
      [Column("Protected_Device")]
      public bool? ProtectedDevice { get; set; }
      [Unique.Utilities.DTO.Reflection.ColumnAttribute("Require_Off_Premise_Location")]
      [Column("Require_Off_Premise_Location")]
      public bool? RequireOffPremiseLocation { get; set; }

      /// <summary>
      /// Copy returns a shallow, member-by-member duplicate of this row object. Every member is a
      /// value type, a nullable value type or an immutable string, so setting any property on the
      /// copy leaves the original unchanged; for example, copy.DeviceName = "x" does not alter the
      /// source. A property of a mutable reference type would be shared by both objects.
      /// </summary>
      public DTOBasic Copy()
      {
         // MemberwiseClone runs no constructor and returns object, hence the cast. The clone's
         // runtime type is that of this instance, so the cast succeeds for DTOBasic and for any
         // subclass.
         return (DTOBasic)this.MemberwiseClone();
      }

   }

}
#pragma warning restore CS1591
#pragma warning restore CS0168 // Variable is declared but never used
#pragma warning restore IDE1006 // Naming Styles
