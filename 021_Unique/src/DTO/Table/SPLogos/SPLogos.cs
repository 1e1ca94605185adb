/*
 * Maps the SPLogos table, which has the same file columns as SPFilesToDownload plus a Selected
 * flag, to a GUID-keyed row class. SchemaDef stores the column names once. DTOBasic's NPoco and
 * reflection attributes use those names, and SchemaName builds plain or table-qualified names from
 * the same constants. Compare.IsMatch compares the scalar fields, including Selected, but not the
 * FileData bytes. Query.GetHelper returns a query helper typed on the row class and SchemaName.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SPLogos
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPLogos";
        public const string FdGUID = "GUID";
        public const string FdFileName = "FileName";
        public const string FdExtension = "Extension";
        public const string FdFileData = "FileData";
        public const string FdSelected = "Selected";
}

public class SchemaName
{
    /// <summary>
    /// The table name is written here as its own literal instead of being read from
    /// SchemaDef.TableOrViewName, so a rename must change both, and the attributes on DTOBasic as
    /// well.
    /// </summary>
    public string TableOrViewName() { return "SPLogos"; }
    public string FnGUID(bool includeTableName = false)
    {
        string fld = SchemaDef.FdGUID;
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
    public string FnSelected(bool includeTableName = false)
    {
        string fld = SchemaDef.FdSelected;
        // For example, FnSelected(true) returns "SPLogos.Selected", and FnSelected() returns
        // "Selected".
        if (includeTableName) { fld = $@"{TableOrViewName()}.{fld}"; }
        return fld;
    }
}

[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPLogos")]
[TableName("SPLogos")]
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
   /// Selected is a non-nullable bool, so a newly constructed DTOBasic starts with false until it
   /// is set or loaded.
   /// </summary>
   [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSelected)]
   [Unique.Lib.NPoco.Column(SchemaDef.FdSelected)]
   public bool Selected{get;set;}


    /// <summary>
    /// This is a shallow copy: value fields are copied, but FileData still points to the same byte
    /// array as the source.
    /// </summary>
    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
// FileData is skipped, so only the key, name, extension and Selected decide a match. Flipping
// Selected on one of two otherwise equal rows makes IsMatch return false.
if(first.GUID != second.GUID) return false;
if(first.FileName != second.FileName) return false;
if(first.Extension != second.Extension) return false;
if(first.Selected != second.Selected) return false;

        return true;
    }
}


public  class Query : CommonTableQuery<DTOBasic>
{
    /// <summary>
    /// A new helper object is created on every call, so nothing is cached or shared between
    /// callers.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}

}
