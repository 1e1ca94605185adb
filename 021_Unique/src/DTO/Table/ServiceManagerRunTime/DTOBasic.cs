/*
 * Maps one row of ServiceManagerRunTime, keyed by GUID, to a serializable object that ties a
 * service manager to a desired run time.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ServiceManagerRunTime
{
  /// <summary>
  /// With ExplicitColumns, NPoco maps only properties marked Column; the column names match
  /// SchemaDef.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ServiceManagerRunTime")]
  [TableName("ServiceManagerRunTime")]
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
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceManagerGUID")]
    [Column("ServiceManagerGUID")]
    public System.Guid ServiceManagerGUID { get; set; }
    /// <summary>
    /// Nullable, so a row may carry no desired run time.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Desired_Run_Date_and_Time")]
    [Column("Desired_Run_Date_and_Time")]
    public System.DateTime? DesiredRunDateandTime { get; set; }
    #endregion
    #region [ Methods ]
    /// <summary>
    /// Creates a new copy of this instance.
    /// </summary>
    public DTOBasic Copy()
    {
      // Shallow copy; all fields are value types, so the copy is independent.
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
}
