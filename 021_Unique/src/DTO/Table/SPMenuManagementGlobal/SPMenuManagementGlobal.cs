/*
 * Maps the SPMenuManagementGlobal table, which gives each menu key a custom name and a default
 * visibility, to a GUID-keyed row class. SchemaDef holds the column names. DTOBasic's NPoco and
 * reflection attributes point at those constants, and SchemaName returns them plain or qualified
 * with the table name. Compare.IsMatch checks all four fields, and Query.GetHelper creates a query
 * helper typed on DTOBasic and SchemaName.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SPMenuManagementGlobal
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPMenuManagementGlobal";
        public const string FdGUID = "GUID";
        public const string FdMenuKey = "MenuKey";
        public const string FdCustomMenuName = "CustomMenuName";
        public const string FdDefaultVisible = "DefaultVisible";
}

public class SchemaName
{
    /// <summary>
    /// This literal must stay equal to SchemaDef.TableOrViewName and to the TableName attributes,
    /// since qualified names are built from it.
    /// </summary>
    public string TableOrViewName() { return "SPMenuManagementGlobal"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnMenuKey(bool includeTableName = false)
    {
        string fld = SchemaDef.FdMenuKey;
        // For example, FnMenuKey(true) gives "SPMenuManagementGlobal.MenuKey".
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnCustomMenuName(bool includeTableName = false)
    {
        string fld = SchemaDef.FdCustomMenuName;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnDefaultVisible(bool includeTableName = false)
    {
        string fld = SchemaDef.FdDefaultVisible;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPMenuManagementGlobal")]
[TableName("SPMenuManagementGlobal")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
   public System.Guid GUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuKey)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdMenuKey)]
   public string MenuKey{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomMenuName)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdCustomMenuName)]
   public string CustomMenuName{get;set;}

   /// <summary>
   /// DefaultVisible is a plain bool, so unlike the flags in SPMenuManagement it has no null state
   /// and defaults to false.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDefaultVisible)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdDefaultVisible)]
   public bool DefaultVisible{get;set;}


    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
if(first.GUID != second.GUID) return false;
// String != compares values ordinally and is case-sensitive, so "Billing" and "billing" do not
// match, while two null strings count as equal.
if(first.MenuKey != second.MenuKey) return false;
if(first.CustomMenuName != second.CustomMenuName) return false;
if(first.DefaultVisible != second.DefaultVisible) return false;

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
