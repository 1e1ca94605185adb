/*
 * Maps the SPMenuManagement table, one row of nullable flags that each control whether a menu item
 * is shown, to a class keyed by a byte ID. The database column names use underscores, such as
 * Show_Billing_Menu_Item, while the properties drop them. The SchemaDef constants are the only
 * link between the two spellings, and both the attributes and SchemaName read them.
 * Compare.IsMatch checks the ID and every flag in turn. Query.GetHelper supplies a query helper
 * typed on the row class and SchemaName.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SPMenuManagement
{
    /// <summary>
    /// Each constant here is the real column name, which differs from the matching property name;
    /// for example, property ShowTroublesMenuItem maps to "Show_Troubles_Menu_Item". Renaming a
    /// property needs no change here, but renaming a column does.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SPMenuManagement";
        public const string FdID = "ID";
        public const string FdShowBillingMenuItem = "Show_Billing_Menu_Item";
        public const string FdShowPhonebook = "Show_Phonebook";
        public const string FdShowServiceRequestsMenuItem = "Show_Service_Requests_Menu_Item";
        public const string FdShowTroublesMenuItem = "Show_Troubles_Menu_Item";
        public const string FdShowControlNumbersMenuItem = "Show_Control_Numbers_Menu_Item";
        public const string FdShowCallRecordSearchMenuItem = "Show_Call_Record_Search_Menu_Item";
        public const string FdShowInventoryMenuItem = "Show_Inventory_Menu_Item";
}

public class SchemaName
{
    public string TableOrViewName() { return "SPMenuManagement"; }
    /// <summary>
    /// Every Fn method follows the same pattern: FnID(true) gives "SPMenuManagement.ID" and FnID()
    /// gives "ID".
    /// </summary>
    public string FnID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    /// <summary>
    /// FnShowBillingMenuItem(true) returns "SPMenuManagement.Show_Billing_Menu_Item", keeping the
    /// underscores of the column name rather than the property name.
    /// </summary>
    public string FnShowBillingMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowBillingMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowPhonebook(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowPhonebook;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowServiceRequestsMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowServiceRequestsMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowTroublesMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowTroublesMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowControlNumbersMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowControlNumbersMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowCallRecordSearchMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowCallRecordSearchMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnShowInventoryMenuItem(bool includeTableName = false)
    {
        string fld = SchemaDef.FdShowInventoryMenuItem;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

/// <summary>
/// This class implements only IDTOBase and not GUIDField, because its primary key is the byte ID
/// column rather than a Guid.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPMenuManagement")]
[TableName("SPMenuManagement")]
[PrimaryKey("ID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase
{
   /// <summary>
   /// Because ID is a byte, key values can only range from 0 to 255.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdID)]
   public byte ID{get;set;}

   /// <summary>
   /// Each flag is a bool?, so it holds three states, true, false or null, and null stays distinct
   /// from false when loaded or compared.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowBillingMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowBillingMenuItem)]
   public bool? ShowBillingMenuItem{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowPhonebook)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowPhonebook)]
   public bool? ShowPhonebook{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowServiceRequestsMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowServiceRequestsMenuItem)]
   public bool? ShowServiceRequestsMenuItem{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowTroublesMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowTroublesMenuItem)]
   public bool? ShowTroublesMenuItem{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowControlNumbersMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowControlNumbersMenuItem)]
   public bool? ShowControlNumbersMenuItem{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowCallRecordSearchMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowCallRecordSearchMenuItem)]
   public bool? ShowCallRecordSearchMenuItem{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowInventoryMenuItem)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdShowInventoryMenuItem)]
   public bool? ShowInventoryMenuItem{get;set;}


    /// <summary>
    /// Every field is a value type or a nullable value type, so this shallow copy shares no mutable
    /// data with the source.
    /// </summary>
    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
// The checks run in declaration order and stop at the first difference, so two rows with different
// IDs are rejected before any flag is looked at.
if(first.ID != second.ID) return false;
// The != operator on bool? is lifted: null and null count as equal, but null and false differ. So
// a row with ShowBillingMenuItem null does not match one with false.
if(first.ShowBillingMenuItem != second.ShowBillingMenuItem) return false;
if(first.ShowPhonebook != second.ShowPhonebook) return false;
if(first.ShowServiceRequestsMenuItem != second.ShowServiceRequestsMenuItem) return false;
if(first.ShowTroublesMenuItem != second.ShowTroublesMenuItem) return false;
if(first.ShowControlNumbersMenuItem != second.ShowControlNumbersMenuItem) return false;
if(first.ShowCallRecordSearchMenuItem != second.ShowCallRecordSearchMenuItem) return false;
// Adding a new flag column needs a matching check here, or rows that differ only in that flag will
// still count as a match.
if(first.ShowInventoryMenuItem != second.ShowInventoryMenuItem) return false;

        return true;
    }
}


public  class Query : CommonTableQuery<DTOBasic>
{
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}

}
