/*
 * Maps the SPSRFiles table, which holds file rows that carry a PackageGUID, to a GUID-keyed row
 * class used with NPoco and the reflection attributes. The column names are written as string
 * literals directly in the attributes. Compare.IsMatch checks every field except FileData, and
 * Query.GetHelper returns a query helper typed on DTOBasic and SchemaName.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities;
using Unique.Meta;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SPSRFiles
{
/// <summary>
/// The column names are written as literals in two attributes per property here, so a rename must
/// change both strings on that property.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("SPSRFiles")]
[TableName("SPSRFiles")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
   [Unique.Utilities.DTO.Reflection.PrimaryKey]
   [Unique.Utilities.DTO.Reflection.Column("GUID")]
   [Unique.Lib.NPoco.Column("GUID")]
   public System.Guid GUID{get;set;}

   [Unique.Utilities.DTO.Reflection.Column("FileName")]
   [Unique.Lib.NPoco.Column("FileName")]
   public string FileName{get;set;}

   [Unique.Utilities.DTO.Reflection.Column("Extension")]
   [Unique.Lib.NPoco.Column("Extension")]
   public string Extension{get;set;}

   [Unique.Utilities.DTO.Reflection.Column("FileData")]
   [Unique.Lib.NPoco.Column("FileData")]
   public byte[] FileData{get;set;}

   [Unique.Utilities.DTO.Reflection.Column("PackageGUID")]
   [Unique.Lib.NPoco.Column("PackageGUID")]
   public System.Guid PackageGUID{get;set;}


    /// <summary>
    /// The clone is shallow and shares the FileData array with the original.
    /// </summary>
    public DTOBasic Copy()
    { return (DTOBasic)this.MemberwiseClone(); }

}

public  class Compare
{
    public static  bool IsMatch(DTOBasic first, DTOBasic second)
    {
// FileData is not part of the match, so rows with equal GUID, name, extension and PackageGUID
// match even when their bytes differ.
if(first.GUID != second.GUID) return false;
if(first.FileName != second.FileName) return false;
if(first.Extension != second.Extension) return false;
if(first.PackageGUID != second.PackageGUID) return false;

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
