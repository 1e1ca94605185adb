/*
 * Maps the BilledAssignmentAccountsBackup table. SchemaDef and SchemaName provide its column
 * names, and DTOBasic holds one row. Each row links a billed assignment to a site, an optional
 * subscriber and organization, a billing account and a billing date range. Compare.IsMatch tests
 * two rows for equal values field by field. Query.GetHelper returns a query helper bound to
 * DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System;
using System.Web.UI;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.Table.BilledAssignmentAccountsBackup
{
  /// <summary>
  /// Constants mirror the strings in SchemaName and the DTOBasic attributes. Change all three
  /// together when a column is renamed.
  /// </summary>
  public class SchemaDef
  {
    public const string TableOrViewName = "BilledAssignmentAccountsBackup";
    public const string FdGUID = "GUID";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdChargeType = "ChargeType";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    /// <summary>
    /// The database column uses underscores (Billing_Start_Date), unlike the property
    /// BillingStartDate it maps to.
    /// </summary>
    public const string FdBillingStartDate = "Billing_Start_Date";
    public const string FdBillingEndDate = "Billing_End_Date";
  }

  /// <summary>
  /// FnBillingEndDate() returns "Billing_End_Date", and FnBillingEndDate(true) returns
  /// "BilledAssignmentAccountsBackup.Billing_End_Date".
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "BilledAssignmentAccountsBackup";
    }
    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnBilledAssignmentGUID(bool includeTableName = false)
    {
      string fieldName = "BilledAssignmentGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnChargeType(bool includeTableName = false)
    {
      string fieldName = "ChargeType";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSiteGUID(bool includeTableName = false)
    {
      string fieldName = "SiteGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string fieldName = "SubscriberGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string fieldName = "OrganizationGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnBillingAccountGUID(bool includeTableName = false)
    {
      string fieldName = "BillingAccountGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnBillingStartDate(bool includeTableName = false)
    {
      string fieldName = "Billing_Start_Date";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnBillingEndDate(bool includeTableName = false)
    {
      string fieldName = "Billing_End_Date";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
  }

  /// <summary>
  /// Properties are mapped through two parallel attribute sets, and NPoco maps only those marked
  /// with its Column attribute because of ExplicitColumns.
  /// </summary>
  [Serializable]
  [TableOrView("BilledAssignmentAccountsBackup")]
  [TableName("BilledAssignmentAccountsBackup")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledAssignmentGUID")]
    [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
    public System.Guid BilledAssignmentGUID { get; set; }

    /// <summary>
    /// Stored as a byte, so values range from 0 to 255. This class does not interpret them.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ChargeType")]
    [Unique.Lib.NPoco.Column("ChargeType")]
    public byte ChargeType { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
    [Unique.Lib.NPoco.Column("SiteGUID")]
    public System.Guid SiteGUID { get; set; }

    /// <summary>
    /// SubscriberGUID and OrganizationGUID are nullable and can be unset, whereas SiteGUID and
    /// BillingAccountGUID are plain Guids that always hold a value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    public System.Nullable<System.Guid> SubscriberGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
    [Unique.Lib.NPoco.Column("OrganizationGUID")]
    public System.Nullable<System.Guid> OrganizationGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }

    /// <summary>
    /// The start date is a required DateTime, while the end date below is nullable and may be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Start_Date")]
    [Unique.Lib.NPoco.Column("Billing_Start_Date")]
    public System.DateTime BillingStartDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_End_Date")]
    [Unique.Lib.NPoco.Column("Billing_End_Date")]
    public System.Nullable<System.DateTime> BillingEndDate { get; set; }
    /// <summary>
    /// Shallow copy through MemberwiseClone. Every property is a value type, so the clone is fully
    /// independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }

  public class Compare
  {
    /// <summary>
    /// Checks all nine properties in declaration order and stops at the first difference. DateTime
    /// equality compares ticks only and ignores Kind, so a UTC and a local value with the same
    /// ticks count as a match. Two null nullable values are equal, while null against any value is
    /// not. A null argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
      {
        return false;
      }
      if (first.BilledAssignmentGUID != second.BilledAssignmentGUID)
      {
        return false;
      }
      if (first.ChargeType != second.ChargeType)
      {
        return false;
      }
      if (first.SiteGUID != second.SiteGUID)
      {
        return false;
      }
      if (first.SubscriberGUID != second.SubscriberGUID)
      {
        return false;
      }
      if (first.OrganizationGUID != second.OrganizationGUID)
      {
        return false;
      }
      if (first.BillingAccountGUID != second.BillingAccountGUID)
      {
        return false;
      }
      if (first.BillingStartDate != second.BillingStartDate)
      {
        return false;
      }
      if (first.BillingEndDate != second.BillingEndDate)
      {
        return false;
      }
      return true;
    }
  }

  /// <summary>
  /// GetHelper creates a fresh InstanceTableQuery typed with this file's DTOBasic and SchemaName on
  /// every call.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
