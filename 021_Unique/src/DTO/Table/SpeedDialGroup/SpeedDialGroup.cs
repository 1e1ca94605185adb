/*
 * Maps the SpeedDialGroup table to a GUID-keyed row class, where each group refers to a SwitchGUID
 * and a DirectoryLineGUID and carries a Description. SchemaDef keeps the column names once.
 * DTOBasic's NPoco and reflection attributes refer to them, and SchemaName returns them plain or
 * prefixed with "SpeedDialGroup.". Compare.IsMatch checks the four fields in order, and
 * Query.GetHelper creates a helper typed on DTOBasic and SchemaName.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SpeedDialGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SpeedDialGroup";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdDescription = "Description";
}

public class SchemaName
{
    public string TableOrViewName() { return "SpeedDialGroup"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnSwitchGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdSwitchGUID;
        // FnSwitchGUID(true) gives "SpeedDialGroup.SwitchGUID", and FnSwitchGUID() gives
        // "SwitchGUID".
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnDirectoryLineGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdDirectoryLineGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnDescription(bool includeTableName = false)
    {
        string fld = SchemaDef.FdDescription;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SpeedDialGroup")]
[TableName("SpeedDialGroup")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
   public System.Guid GUID{get;set;}

   /// <summary>
   /// Both reference columns are non-nullable Guids, so an unset value is Guid.Empty, not null.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
   public System.Guid SwitchGUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryLineGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryLineGUID)]
   public System.Guid DirectoryLineGUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
   public string Description{get;set;}


    /// <summary>
    /// All fields are value types or immutable strings, so this shallow copy can be changed without
    /// affecting the source.
    /// </summary>
    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
if(first.GUID != second.GUID) return false;
if(first.SwitchGUID != second.SwitchGUID) return false;
if(first.DirectoryLineGUID != second.DirectoryLineGUID) return false;
// Description is compared by value and case-sensitively, and two null descriptions count as equal.
if(first.Description != second.Description) return false;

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
