/*
 * Maps one row of ServiceManagerOffTime, keyed by GUID, to a serializable object holding a service
 * reference, a day number and an off period given as start and end hour and minute.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ServiceManagerOffTime
{
  /// <summary>
  /// With ExplicitColumns, NPoco maps only properties marked Column; the project's reflection
  /// attributes name the same table and columns, and both match SchemaDef.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ServiceManagerOffTime")]
  [TableName("ServiceManagerOffTime")]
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
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceGUID")]
    [Column("ServiceGUID")]
    public System.Guid ServiceGUID { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Day_Of_Week")]
    [Column("Day_Of_Week")]
    public System.Int32 DayOfWeek { get; set; }
    /// <summary>
    /// Bytes hold 0 to 255; nothing here keeps hours or minutes within clock ranges.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Off_Start_Hour")]
    [Column("Off_Start_Hour")]
    public System.Byte OffStartHour { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Off_Start_Minute")]
    [Column("Off_Start_Minute")]
    public System.Byte OffStartMinute { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Off_End_Hour")]
    [Column("Off_End_Hour")]
    public System.Byte OffEndHour { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Off_End_Minute")]
    [Column("Off_End_Minute")]
    public System.Byte OffEndMinute { get; set; }
    #endregion
    #region [ Methods ]
    /// <summary>
    /// Creates a new copy of this instance.
    /// </summary>
    public DTOBasic Copy()
    {
      // Shallow copy; every field is a value type, so the copy is independent.
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
}
