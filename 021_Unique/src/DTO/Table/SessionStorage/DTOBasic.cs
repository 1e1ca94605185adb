/*
 * Maps one row of SessionStorage, keyed by GUID, to a serializable object holding a last update
 * time, a description and JSON data kept as a string.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SessionStorage
{
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SessionStorage")]
  [TableName("SessionStorage")]
  [PrimaryKey("GUID")]
  [ExplicitColumns]
  [Serializable]
  public class DTOBasic
  : IDTOBase
  , GUIDField
  {
    #region [ Properties ]
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Column("GUID")]
    public System.Guid GUID { get; set; }
    /// <summary>
    /// Not nullable, so an unset value is DateTime.MinValue rather than null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("LastUpdate")]
    [Column("LastUpdate")]
    public System.DateTime LastUpdate { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
    [Column("Description")]
    public System.String Description { get; set; }
    /// <summary>
    /// Stored as plain text; nothing here parses or validates the JSON.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("JsonData")]
    [Column("JsonData")]
    public System.String JsonData { get; set; }
    #endregion
    #region [ Methods ]
    /// <summary>
    /// Creates a new copy of this instance.
    /// </summary>
    public DTOBasic Copy()
    {
      // Shallow copy; the strings are immutable, so the copy is independent.
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
}
