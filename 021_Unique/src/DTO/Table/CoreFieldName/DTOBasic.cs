/*
 * Maps a CoreFieldName row pairing a standard field name, which is its key, with a custom name; it
 * has no GUID column and does not implement GUIDField.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreFieldName
{
  [Serializable]
  [TableOrView("CoreFieldName")]
  [TableName("CoreFieldName")]
  [Unique.Lib.NPoco.PrimaryKey("Standard_Name")]
  [ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
  {

    /// <summary>
    /// Standard_Name
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("Standard_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Standard_Name")]
    public string StandardName { get; set; }
    /// <summary>
    /// Custom_Name
    ///</summary>
    [Unique.Lib.NPoco.Column("Custom_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Custom_Name")]
    public string CustomName { get; set; }

    /// <summary>
    /// Shallow copy; both properties are strings, which are immutable, so the copy is independent.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
