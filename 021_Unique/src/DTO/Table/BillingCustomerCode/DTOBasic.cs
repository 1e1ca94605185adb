/*
 * Maps one row of the BillingCustomerCode table onto DTOBasic, tagging every property with the
 * same column name for both the Utilities reflection layer and NPoco. Copy gives a detached
 * duplicate. Compare.IsMatch walks the fields by hand in declaration order and stops at the first
 * difference, so a copy can later be checked against its source. Query.GetHelper hands out a new
 * InstanceTableQuery typed on DTOBasic and SchemaName on each call.
 */
namespace Unique.DTO.Table.BillingCustomerCode
{
  using System;
  using Unique.Lib.NPoco;
  using Unique.Utilities.DTO.Reflection;
  using Unique.CoreBase.DTO;
  using Unique.CoreBase.Root.DAOCore.DAODataCommand;
  using Unique.CoreBase.Root.DAOCore;
		
  /// <summary>
  /// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a
  /// property added without one is neither read nor written by NPoco.
  /// </summary>
  [Serializable]		
  [TableOrView("BillingCustomerCode")]		
  [TableName("BillingCustomerCode")]		
  [Unique.Lib.NPoco.PrimaryKey("GUID")]		
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// GUID is the key for both layers; the class-level NPoco PrimaryKey names the same column, so
    /// renaming the column means changing both places.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]		
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]		
    public Guid GUID {get; set;}
    /// <summary>
    /// Column names use underscores while property names don't, so the string in each attribute
    /// decides the column, not the property name; keep both attribute strings on a property
    /// identical to the real column.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
    [Unique.Lib.NPoco.Column("Customer_Code")]		
    public string CustomerCode {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Name")]
    [Unique.Lib.NPoco.Column("Customer_Name")]		
    public string CustomerName {get; set;}
    /// <summary>
    /// The three Allow flags are plain bool, not bool?, so they hold only true or false, and
    /// IsMatch compares them directly without a HasValue step.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Call_Charge_Selection")]
    [Unique.Lib.NPoco.Column("Allow_Call_Charge_Selection")]		
    public bool AllowCallChargeSelection {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_One_Time_Charge_Selection")]
    [Unique.Lib.NPoco.Column("Allow_One_Time_Charge_Selection")]		
    public bool AllowOneTimeChargeSelection {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Recurring_Charge_Selection")]
    [Unique.Lib.NPoco.Column("Allow_Recurring_Charge_Selection")]		
    public bool AllowRecurringChargeSelection {get; set;}
    /// <summary>
    /// Strings may be null; IsMatch treats two nulls as equal and treats null against empty text as
    /// different.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Contact_Number")]
    [Unique.Lib.NPoco.Column("Primary_Contact_Number")]		
    public string PrimaryContactNumber {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Email_Address")]
    [Unique.Lib.NPoco.Column("Email_Address")]		
    public string EmailAddress {get; set;}
    /// <summary>
    /// CloseDate is nullable. IsMatch first compares HasValue, then compares Value only when both
    /// are set. A null against a date returns false on the HasValue test. Null against null passes,
    /// because the second clause needs first.CloseDate.HasValue. Two dates must match to the tick,
    /// since DateTime != compares Ticks.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Close_Date")]
    [Unique.Lib.NPoco.Column("Close_Date")]		
    public DateTime? CloseDate {get; set;}
    /// <summary>
    /// Fifteen numbered free-text columns follow. IsMatch names each one separately, so a new
    /// column needs its own line there or differences in it go unnoticed.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_1")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_1")]		
    public string CustomerCodeMiscellaneous1 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_2")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_2")]		
    public string CustomerCodeMiscellaneous2 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_3")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_3")]		
    public string CustomerCodeMiscellaneous3 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_4")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_4")]		
    public string CustomerCodeMiscellaneous4 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_5")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_5")]		
    public string CustomerCodeMiscellaneous5 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_6")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_6")]		
    public string CustomerCodeMiscellaneous6 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_7")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_7")]		
    public string CustomerCodeMiscellaneous7 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_8")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_8")]		
    public string CustomerCodeMiscellaneous8 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_9")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_9")]		
    public string CustomerCodeMiscellaneous9 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_10")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_10")]		
    public string CustomerCodeMiscellaneous10 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_11")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_11")]		
    public string CustomerCodeMiscellaneous11 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_12")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_12")]		
    public string CustomerCodeMiscellaneous12 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_13")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_13")]		
    public string CustomerCodeMiscellaneous13 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_14")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_14")]		
    public string CustomerCodeMiscellaneous14 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Miscellaneous_15")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_15")]		
    public string CustomerCodeMiscellaneous15 {get; set;}
    /// <summary>
    /// Five nullable date columns, each checked in IsMatch with the same HasValue-then-Value
    /// pattern as CloseDate.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Date_1")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_1")]		
    public DateTime? CustomerCodeDate1 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Date_2")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_2")]		
    public DateTime? CustomerCodeDate2 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Date_3")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_3")]		
    public DateTime? CustomerCodeDate3 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Date_4")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_4")]		
    public DateTime? CustomerCodeDate4 {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code_Date_5")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_5")]		
    public DateTime? CustomerCodeDate5 {get; set;}

    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value type
    /// or an immutable string, so setting a property on the clone leaves the original untouched.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  /// <summary>
  /// DTOBasic does not override Equals or ==, so two instances compare by reference; this class
  /// supplies the field-by-field comparison instead.
  /// </summary>
  public class Compare
  {
    /// <summary>
    /// Returns true only when all 29 fields match. A null first or second throws
    /// NullReferenceException at the first property access. String checks use C# string ==, which
    /// is ordinal and case-sensitive: two rows identical except for CustomerName "Acme" vs "ACME"
    /// return false at the CustomerName test.
    /// </summary>
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // The key is tested first; the order of the tests changes only where a mismatch is found,
      // never the result.
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.CustomerCode != second.CustomerCode)
        return false;
      
      else if (first.CustomerName != second.CustomerName)
        return false;
      
      else if(first.AllowCallChargeSelection != second.AllowCallChargeSelection)
        return false;
      
      else if(first.AllowOneTimeChargeSelection != second.AllowOneTimeChargeSelection)
        return false;
      
      else if(first.AllowRecurringChargeSelection != second.AllowRecurringChargeSelection)
        return false;
      
      else if (first.PrimaryContactNumber != second.PrimaryContactNumber)
        return false;
      
      else if (first.EmailAddress != second.EmailAddress)
        return false;
      
      else if (first.CloseDate.HasValue != second.CloseDate.HasValue || (first.CloseDate.HasValue && first.CloseDate.Value != second.CloseDate.Value))
        return false;
      
      else if (first.CustomerCodeMiscellaneous1 != second.CustomerCodeMiscellaneous1)
        return false;
      
      else if (first.CustomerCodeMiscellaneous2 != second.CustomerCodeMiscellaneous2)
        return false;
      
      else if (first.CustomerCodeMiscellaneous3 != second.CustomerCodeMiscellaneous3)
        return false;
      
      else if (first.CustomerCodeMiscellaneous4 != second.CustomerCodeMiscellaneous4)
        return false;
      
      else if (first.CustomerCodeMiscellaneous5 != second.CustomerCodeMiscellaneous5)
        return false;
      
      else if (first.CustomerCodeMiscellaneous6 != second.CustomerCodeMiscellaneous6)
        return false;
      
      else if (first.CustomerCodeMiscellaneous7 != second.CustomerCodeMiscellaneous7)
        return false;
      
      else if (first.CustomerCodeMiscellaneous8 != second.CustomerCodeMiscellaneous8)
        return false;
      
      else if (first.CustomerCodeMiscellaneous9 != second.CustomerCodeMiscellaneous9)
        return false;
      
      else if (first.CustomerCodeMiscellaneous10 != second.CustomerCodeMiscellaneous10)
        return false;
      
      else if (first.CustomerCodeMiscellaneous11 != second.CustomerCodeMiscellaneous11)
        return false;
      
      else if (first.CustomerCodeMiscellaneous12 != second.CustomerCodeMiscellaneous12)
        return false;
      
      else if (first.CustomerCodeMiscellaneous13 != second.CustomerCodeMiscellaneous13)
        return false;
      
      else if (first.CustomerCodeMiscellaneous14 != second.CustomerCodeMiscellaneous14)
        return false;
      
      else if (first.CustomerCodeMiscellaneous15 != second.CustomerCodeMiscellaneous15)
        return false;
      
      else if (first.CustomerCodeDate1.HasValue != second.CustomerCodeDate1.HasValue || (first.CustomerCodeDate1.HasValue && first.CustomerCodeDate1.Value != second.CustomerCodeDate1.Value))
        return false;
      
      else if (first.CustomerCodeDate2.HasValue != second.CustomerCodeDate2.HasValue || (first.CustomerCodeDate2.HasValue && first.CustomerCodeDate2.Value != second.CustomerCodeDate2.Value))
        return false;
      
      else if (first.CustomerCodeDate3.HasValue != second.CustomerCodeDate3.HasValue || (first.CustomerCodeDate3.HasValue && first.CustomerCodeDate3.Value != second.CustomerCodeDate3.Value))
        return false;
      
      else if (first.CustomerCodeDate4.HasValue != second.CustomerCodeDate4.HasValue || (first.CustomerCodeDate4.HasValue && first.CustomerCodeDate4.Value != second.CustomerCodeDate4.Value))
        return false;
      
      else if (first.CustomerCodeDate5.HasValue != second.CustomerCodeDate5.HasValue || (first.CustomerCodeDate5.HasValue && first.CustomerCodeDate5.Value != second.CustomerCodeDate5.Value))
        return false;
      
      else
        return true;
    }
  }
  
  /// <summary>
  /// Query declares no state of its own; its one addition to CommonTableQuery&lt;DTOBasic&gt; is
  /// GetHelper.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic>
  {
      /// <summary>
      /// Builds a new helper on every call, so two callers never receive the same
      /// InstanceTableQuery object.
      /// </summary>
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
      }
  }
}
