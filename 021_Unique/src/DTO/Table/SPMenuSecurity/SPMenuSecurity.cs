/*
 * Maps the SPMenuSecurity table to a GUID-keyed row class, where each row links a SubscriberGUID
 * to a MenuKey string. SchemaDef holds the three column names. The attributes on DTOBasic and the
 * SchemaName helpers both read those constants, so a column rename is made in one place.
 * Compare.IsMatch requires all three fields to be equal, and Query.GetHelper returns a query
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

namespace Unique.DTO.Table.SPMenuSecurity
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPMenuSecurity";
        public const string FdGUID = "GUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdMenuKey = "MenuKey";
}

public class SchemaName
{
    public string TableOrViewName() { return "SPMenuSecurity"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnSubscriberGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdSubscriberGUID;
        // FnSubscriberGUID(true) returns "SPMenuSecurity.SubscriberGUID"; without the flag it
        // returns only "SubscriberGUID".
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnMenuKey(bool includeTableName = false)
    {
        string fld = SchemaDef.FdMenuKey;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPMenuSecurity")]
[TableName("SPMenuSecurity")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
   public System.Guid GUID{get;set;}

   /// <summary>
   /// SubscriberGUID is a non-nullable Guid, so it holds Guid.Empty on a new instance until it is
   /// assigned.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
   public System.Guid SubscriberGUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuKey)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdMenuKey)]
   public string MenuKey{get;set;}


    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
if(first.GUID != second.GUID) return false;
if(first.SubscriberGUID != second.SubscriberGUID) return false;
// MenuKey is compared case-sensitively, so the same subscriber with "Phonebook" and "phonebook"
// gives two non-matching rows.
if(first.MenuKey != second.MenuKey) return false;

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
