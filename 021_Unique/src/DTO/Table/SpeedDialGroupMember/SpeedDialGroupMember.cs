/*
 * Maps the SpeedDialGroupMember table to a GUID-keyed row class, where each row places a dialed
 * Number at a byte Position within the group named by SpeedDialGroupGUID. SchemaDef holds the
 * column names. The attributes on DTOBasic and the SchemaName helpers use those constants, so both
 * stay in step. Compare.IsMatch checks every field in turn, and Query.GetHelper returns a query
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

namespace Unique.DTO.Table.SpeedDialGroupMember
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SpeedDialGroupMember";
        public const string FdGUID = "GUID";
        public const string FdSpeedDialGroupGUID = "SpeedDialGroupGUID";
        public const string FdPosition = "Position";
        public const string FdNumber = "Number";
}

public class SchemaName
{
    public string TableOrViewName() { return "SpeedDialGroupMember"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnSpeedDialGroupGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdSpeedDialGroupGUID;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnPosition(bool includeTableName = false)
    {
        string fld = SchemaDef.FdPosition;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnNumber(bool includeTableName = false)
    {
        string fld = SchemaDef.FdNumber;
        // For example, FnNumber(true) returns "SpeedDialGroupMember.Number".
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SpeedDialGroupMember")]
[TableName("SpeedDialGroupMember")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
   public System.Guid GUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSpeedDialGroupGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdSpeedDialGroupGUID)]
   public System.Guid SpeedDialGroupGUID{get;set;}

   /// <summary>
   /// Position is a byte, so it can only hold values from 0 to 255.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]
   public byte Position{get;set;}

   /// <summary>
   /// Number is stored as a string, not a numeric type, so leading zeros and formatting characters
   /// are kept exactly as entered.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumber)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdNumber)]
   public string Number{get;set;}


    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
if(first.GUID != second.GUID) return false;
if(first.SpeedDialGroupGUID != second.SpeedDialGroupGUID) return false;
if(first.Position != second.Position) return false;
// Because Number is compared as a string, "0123" and "123" do not match, and neither do numbers
// that differ only in spacing or punctuation.
if(first.Number != second.Number) return false;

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
