/*
 * Describes the AvayaRegistration table in three parallel forms. SchemaDef holds the column names
 * as compile-time constants. SchemaName returns the same names from instance methods, either bare
 * or prefixed with the table name. DTOBasic is the row class, and each of its properties carries
 * column attributes for two mapping layers. The column strings are written out separately in all
 * three places, so renaming a column means editing each copy. Property names drop the underscores
 * that the column names use, so MACAddress maps to MAC_Address.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System;
using System.Web.UI;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.Table.AvayaRegistration
{
  /// <summary>
  /// Because these are const strings, they can appear where C# requires compile-time constants,
  /// such as attribute arguments and switch case labels, which SchemaName's methods cannot.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// Must stay equal to SchemaName.TableOrViewName() and to the TableOrView and TableName
    /// attributes on DTOBasic, which all spell out the same table name separately.
    /// </summary>
    public const string TableOrViewName = "AvayaRegistration";
    public const string FdGUID = "GUID";
    public const string FdRegistrationId = "RegistrationId";
    public const string FdAvayaUserGuid = "AvayaUserGuid";
    public const string FdHandle = "Handle";
    /// <summary>
    /// The constant name follows the property (MACAddress) while its value follows the database
    /// column (MAC_Address), so use the value, not the constant's name, when building SQL.
    /// </summary>
    public const string FdMACAddress = "MAC_Address";
    public const string FdIPAddress = "IP_Address";
    public const string FdDeviceModel = "Device_Model";
    public const string FdDeviceType = "Device_Type";
    public const string FdDeviceVendor = "Device_Vendor";
    public const string FdPrimaryName = "Primary_Name";
    public const string FdPrimaryRegistration = "Primary_Registration";
    public const string FdSecondaryName = "Secondary_Name";
    public const string FdSecondaryRegistration = "Secondary_Registration";
    public const string FdAST = "AST";
    public const string FdRegSetEnd = "Reg_Set_End";
    public const string FdProductIDRelease = "Product_ID_Release";
    public const string FdServiceState = "Service_State";
    public const string FdSetMainGuid = "SetMainGuid";
    public const string FdAvayaPhoneGuid = "AvayaPhoneGuid";
  }

  /// <summary>
  /// Each Fn method returns its column name as written in the database, and when includeTableName
  /// is true it prefixes the result of TableOrViewName() and a dot; no quoting or bracketing is
  /// added either way.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Every Fn method in this class calls this to build its table-qualified form, so changing the
    /// string here changes all of them.
    /// </summary>
    public string TableOrViewName()
    {
      return "AvayaRegistration";
    }
    /// <summary>
    /// FnGUID() returns "GUID" and FnGUID(true) returns "AvayaRegistration.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnRegistrationId(bool includeTableName = false)
    {
      string fieldName = "RegistrationId";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnAvayaUserGuid(bool includeTableName = false)
    {
      string fieldName = "AvayaUserGuid";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnHandle(bool includeTableName = false)
    {
      string fieldName = "Handle";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    /// <summary>
    /// FnMACAddress(true) traces to "AvayaRegistration" + "." + "MAC_Address", giving
    /// "AvayaRegistration.MAC_Address".
    /// </summary>
    public string FnMACAddress(bool includeTableName = false)
    {
      string fieldName = "MAC_Address";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnIPAddress(bool includeTableName = false)
    {
      string fieldName = "IP_Address";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnDeviceModel(bool includeTableName = false)
    {
      string fieldName = "Device_Model";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnDeviceType(bool includeTableName = false)
    {
      string fieldName = "Device_Type";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnDeviceVendor(bool includeTableName = false)
    {
      string fieldName = "Device_Vendor";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnPrimaryName(bool includeTableName = false)
    {
      string fieldName = "Primary_Name";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnPrimaryRegistration(bool includeTableName = false)
    {
      string fieldName = "Primary_Registration";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSecondaryName(bool includeTableName = false)
    {
      string fieldName = "Secondary_Name";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSecondaryRegistration(bool includeTableName = false)
    {
      string fieldName = "Secondary_Registration";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnAST(bool includeTableName = false)
    {
      string fieldName = "AST";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnRegSetEnd(bool includeTableName = false)
    {
      string fieldName = "Reg_Set_End";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnProductIDRelease(bool includeTableName = false)
    {
      string fieldName = "Product_ID_Release";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnServiceState(bool includeTableName = false)
    {
      string fieldName = "Service_State";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSetMainGuid(bool includeTableName = false)
    {
      string fieldName = "SetMainGuid";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnAvayaPhoneGuid(bool includeTableName = false)
    {
      string fieldName = "AvayaPhoneGuid";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
  }

  /// <summary>
  /// Each property is tagged twice, once for the Unique.Utilities reflection layer and once for the
  /// NPoco mapper. Under ExplicitColumns, NPoco maps only properties that carry its Column
  /// attribute, so a new property without that attribute is ignored by NPoco. The GUID key is
  /// declared at class level for NPoco and on the property for the reflection layer.
  /// </summary>
  [Serializable]
  [TableOrView("AvayaRegistration")]
  [TableName("AvayaRegistration")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// A non-nullable Guid, so every row object holds a key value even before one is assigned.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("RegistrationId")]
    [Unique.Lib.NPoco.Column("RegistrationId")]
    public string RegistrationId { get; set; }

    /// <summary>
    /// Nullable Guid link columns such as this one, SetMainGuid and AvayaPhoneGuid can hold null,
    /// which maps to a database NULL.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("AvayaUserGuid")]
    [Unique.Lib.NPoco.Column("AvayaUserGuid")]
    public System.Nullable<System.Guid> AvayaUserGuid { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Handle")]
    [Unique.Lib.NPoco.Column("Handle")]
    public string Handle { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address")]
    [Unique.Lib.NPoco.Column("MAC_Address")]
    public string MACAddress { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address")]
    [Unique.Lib.NPoco.Column("IP_Address")]
    public string IPAddress { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Model")]
    [Unique.Lib.NPoco.Column("Device_Model")]
    public string DeviceModel { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Type")]
    [Unique.Lib.NPoco.Column("Device_Type")]
    public string DeviceType { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Vendor")]
    [Unique.Lib.NPoco.Column("Device_Vendor")]
    public string DeviceVendor { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Name")]
    [Unique.Lib.NPoco.Column("Primary_Name")]
    public string PrimaryName { get; set; }

    /// <summary>
    /// Nullable bool, so it can be true, false or unset. SecondaryRegistration below is a plain
    /// bool and reads false when never assigned.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Registration")]
    [Unique.Lib.NPoco.Column("Primary_Registration")]
    public System.Nullable<bool> PrimaryRegistration { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Secondary_Name")]
    [Unique.Lib.NPoco.Column("Secondary_Name")]
    public string SecondaryName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Secondary_Registration")]
    [Unique.Lib.NPoco.Column("Secondary_Registration")]
    public bool SecondaryRegistration { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("AST")]
    [Unique.Lib.NPoco.Column("AST")]
    public System.Nullable<bool> AST { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reg_Set_End")]
    [Unique.Lib.NPoco.Column("Reg_Set_End")]
    public string RegSetEnd { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Product_ID_Release")]
    [Unique.Lib.NPoco.Column("Product_ID_Release")]
    public string ProductIDRelease { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Service_State")]
    [Unique.Lib.NPoco.Column("Service_State")]
    public string ServiceState { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGuid")]
    [Unique.Lib.NPoco.Column("SetMainGuid")]
    public System.Nullable<System.Guid> SetMainGuid { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("AvayaPhoneGuid")]
    [Unique.Lib.NPoco.Column("AvayaPhoneGuid")]
    public System.Nullable<System.Guid> AvayaPhoneGuid { get; set; }
    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every property here is a string, a Guid, a bool or a
    /// nullable value type, and strings cannot be changed in place, so editing the copy's
    /// properties leaves the original untouched.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
