/*
 * Maps the SPFilesToDownload table to a row class and adds helpers for column names, a field
 * comparer and a query entry point. SchemaDef holds the raw column names as constants. The
 * DTOBasic attributes point at those constants, so the mapping and the name helpers share one
 * spelling, and SchemaName returns the names plain or prefixed with the table. Rows are keyed on
 * GUID for both NPoco and the reflection attributes. Compare.IsMatch checks two rows for equal
 * metadata and leaves out the FileData bytes.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SPFilesToDownload
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPFilesToDownload";
        public const string FdGUID = "GUID";
        public const string FdFileName = "FileName";
        public const string FdExtension = "Extension";
        public const string FdFileData = "FileData";
}

public class SchemaName
{
    public string TableOrViewName() { return "SPFilesToDownload"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
        // With includeTableName set to true the name is qualified, so FnGUID(true) gives
        // "SPFilesToDownload.GUID"; no brackets or quoting are added.
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnFileName(bool includeTableName = false)
    {
        string fld = SchemaDef.FdFileName;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnExtension(bool includeTableName = false)
    {
        string fld = SchemaDef.FdExtension;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
    public string FnFileData(bool includeTableName = false)
    {
        string fld = SchemaDef.FdFileData;
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

/// <summary>
/// Both attribute sets must name the same table and key. With ExplicitColumns, NPoco maps only the
/// properties that carry a Column attribute, so a new property without one is never read or
/// written.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPFilesToDownload")]
[TableName("SPFilesToDownload")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
   public System.Guid GUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFileName)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdFileName)]
   public string FileName{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExtension)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdExtension)]
   public string Extension{get;set;}

   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFileData)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdFileData)]
   public byte[] FileData{get;set;}


    /// <summary>
    /// MemberwiseClone makes a shallow copy, so the clone shares the same FileData array; changing
    /// its bytes in place changes the original too.
    /// </summary>
    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
// FileData is not compared, so two rows with the same GUID, name and extension match even when
// their contents differ. Both arguments must be non-null, or the first property access throws
// NullReferenceException.
if(first.GUID != second.GUID) return false;
if(first.FileName != second.FileName) return false;
if(first.Extension != second.Extension) return false;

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
