/*
 * Maps the BilledAssignmentAccountsReassignRequest table. SchemaName supplies its column names,
 * and DTOBasic holds one row keyed by GUID. Compare.IsMatch checks two rows for equal values, and
 * Query.GetHelper returns a query helper bound to DTOBasic and SchemaName. A row holds a parameter
 * string, a timestamp, the New-prefixed target values (charge type, site, subscriber,
 * organization, billing account and billing dates), a byte Status, and nullable processed and
 * skipped counters.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System;
using System.Web.UI;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.Table.BilledAssignmentAccountsReassignRequest
{
  /// <summary>
  /// Every Fn method returns its database column name, optionally prefixed with
  /// "BilledAssignmentAccountsReassignRequest." when includeTableName is true.
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "BilledAssignmentAccountsReassignRequest";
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
    public string FnReassignParameters(bool includeTableName = false)
    {
      string fieldName = "Reassign_Parameters";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    /// <summary>
    /// The column is "Date_time" while the method and property are spelled Datetime.
    /// FnDatetime(true) returns "BilledAssignmentAccountsReassignRequest.Date_time".
    /// </summary>
    public string FnDatetime(bool includeTableName = false)
    {
      string fieldName = "Date_time";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewChargeType(bool includeTableName = false)
    {
      string fieldName = "NewChargeType";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewSiteGUID(bool includeTableName = false)
    {
      string fieldName = "NewSiteGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewSubscriberGUID(bool includeTableName = false)
    {
      string fieldName = "NewSubscriberGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewOrganizationGUID(bool includeTableName = false)
    {
      string fieldName = "NewOrganizationGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewBillingAccountGUID(bool includeTableName = false)
    {
      string fieldName = "NewBillingAccountGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    /// <summary>
    /// FnNewBillingStartDate() returns "New_Billing_Start_Date", matching the Column attributes on
    /// NewBillingStartDate.
    /// </summary>
    public string FnNewBillingStartDate(bool includeTableName = false)
    {
      string fieldName = "New_Billing_Start_Date";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnNewBillingEndDate(bool includeTableName = false)
    {
      string fieldName = "New_Billing_End_Date";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnStatus(bool includeTableName = false)
    {
      string fieldName = "Status";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnRecordsProcessed(bool includeTableName = false)
    {
      string fieldName = "Records_Processed";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnRecordsSkipped(bool includeTableName = false)
    {
      string fieldName = "Records_Skipped";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
  }

  /// <summary>
  /// The GUID key is declared at class level for NPoco and on the property for the reflection
  /// layer. Because of ExplicitColumns, only properties with an NPoco Column attribute are mapped.
  /// </summary>
  [Serializable]
  [TableOrView("BilledAssignmentAccountsReassignRequest")]
  [TableName("BilledAssignmentAccountsReassignRequest")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// Non-nullable Guid key, so every request object carries a key value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    /// <summary>
    /// Held as an opaque string. Nothing in this file parses or checks its contents.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reassign_Parameters")]
    [Unique.Lib.NPoco.Column("Reassign_Parameters")]
    public string ReassignParameters { get; set; }

    /// <summary>
    /// A required DateTime mapped to the "Date_time" column.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_time")]
    [Unique.Lib.NPoco.Column("Date_time")]
    public System.DateTime Datetime { get; set; }

    /// <summary>
    /// NewChargeType and Status are bytes, so each ranges from 0 to 255, and their meanings are not
    /// defined here.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewChargeType")]
    [Unique.Lib.NPoco.Column("NewChargeType")]
    public byte NewChargeType { get; set; }

    /// <summary>
    /// The four New-prefixed Guid targets are nullable, so a request may leave any of them unset.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewSiteGUID")]
    [Unique.Lib.NPoco.Column("NewSiteGUID")]
    public System.Nullable<System.Guid> NewSiteGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewSubscriberGUID")]
    [Unique.Lib.NPoco.Column("NewSubscriberGUID")]
    public System.Nullable<System.Guid> NewSubscriberGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewOrganizationGUID")]
    [Unique.Lib.NPoco.Column("NewOrganizationGUID")]
    public System.Nullable<System.Guid> NewOrganizationGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewBillingAccountGUID")]
    [Unique.Lib.NPoco.Column("NewBillingAccountGUID")]
    public System.Nullable<System.Guid> NewBillingAccountGUID { get; set; }

    /// <summary>
    /// The new start date is required, while NewBillingEndDate below may be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("New_Billing_Start_Date")]
    [Unique.Lib.NPoco.Column("New_Billing_Start_Date")]
    public System.DateTime NewBillingStartDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("New_Billing_End_Date")]
    [Unique.Lib.NPoco.Column("New_Billing_End_Date")]
    public System.Nullable<System.DateTime> NewBillingEndDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
    [Unique.Lib.NPoco.Column("Status")]
    public byte Status { get; set; }

    /// <summary>
    /// RecordsProcessed and RecordsSkipped are nullable ints, so an unset counter (null) is
    /// distinct from 0. Compare.IsMatch treats null against 0 as a mismatch.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Records_Processed")]
    [Unique.Lib.NPoco.Column("Records_Processed")]
    public System.Nullable<int> RecordsProcessed { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Records_Skipped")]
    [Unique.Lib.NPoco.Column("Records_Skipped")]
    public System.Nullable<int> RecordsSkipped { get; set; }
    /// <summary>
    /// Shallow copy through MemberwiseClone. All members are strings or value types, so nothing can
    /// be changed in place through the copy.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }

  public class Compare
  {
    /// <summary>
    /// Compares all thirteen properties in declaration order and returns false on the first
    /// difference. ReassignParameters is compared ordinally and case-sensitively. DateTime values
    /// match on ticks regardless of Kind, and nullable fields match only when both are null or both
    /// hold equal values. A null argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
      {
        return false;
      }
      if (first.ReassignParameters != second.ReassignParameters)
      {
        return false;
      }
      if (first.Datetime != second.Datetime)
      {
        return false;
      }
      if (first.NewChargeType != second.NewChargeType)
      {
        return false;
      }
      if (first.NewSiteGUID != second.NewSiteGUID)
      {
        return false;
      }
      if (first.NewSubscriberGUID != second.NewSubscriberGUID)
      {
        return false;
      }
      if (first.NewOrganizationGUID != second.NewOrganizationGUID)
      {
        return false;
      }
      if (first.NewBillingAccountGUID != second.NewBillingAccountGUID)
      {
        return false;
      }
      if (first.NewBillingStartDate != second.NewBillingStartDate)
      {
        return false;
      }
      if (first.NewBillingEndDate != second.NewBillingEndDate)
      {
        return false;
      }
      if (first.Status != second.Status)
      {
        return false;
      }
      if (first.RecordsProcessed != second.RecordsProcessed)
      {
        return false;
      }
      if (first.RecordsSkipped != second.RecordsSkipped)
      {
        return false;
      }
      return true;
    }
  }

  /// <summary>
  /// Inherits general table-query behaviour from CommonTableQuery&lt;DTOBasic&gt;. GetHelper builds
  /// a new InstanceTableQuery each time it is called.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
