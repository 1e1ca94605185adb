/*
 * Maps the CrossJack table, which holds for each CrossConnectGUID a building Guid plus floor, room
 * and jack text. SchemaName gives the five column names, optionally prefixed with "CrossJack.",
 * and DTOBasic is the row keyed by CrossConnectGUID; there is no separate GUID column and the
 * class does not implement GUIDField.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CrossJack
{
  public class SchemaName
  {
    public string TableOrViewName() { return "CrossJack"; }
    public string FnCrossConnectGUID(bool includeTableName = false) {
      string RetVal = "CrossConnectGUID";
      if (includeTableName)
        RetVal= $"CrossJack.{RetVal}";
      return RetVal;
    }
    public string FnBuildingGUID(bool includeTableName = false) {
      string RetVal = "BuildingGUID";
      if (includeTableName)
        RetVal= $"CrossJack.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Column and property names are identical in this table, e.g. FnFloor(true) gives
    /// "CrossJack.Floor".
    /// </summary>
    public string FnFloor(bool includeTableName = false) {
      string RetVal = "Floor";
      if (includeTableName)
        RetVal= $"CrossJack.{RetVal}";
      return RetVal;
    }
    public string FnRoom(bool includeTableName = false) {
      string RetVal = "Room";
      if (includeTableName)
        RetVal= $"CrossJack.{RetVal}";
      return RetVal;
    }
    public string FnJack(bool includeTableName = false) {
      string RetVal = "Jack";
      if (includeTableName)
        RetVal= $"CrossJack.{RetVal}";
      return RetVal;
    }
  }
  [Serializable]
  [TableOrView("CrossJack")]
  [TableName("CrossJack")]
  [Unique.Lib.NPoco.PrimaryKey("CrossConnectGUID")]
  [ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
  {

    /// <summary>
    /// Only key column; the class attribute names the same column, so both change together.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("CrossConnectGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
    public Guid CrossConnectGUID { get; set; }
    [Unique.Lib.NPoco.Column("BuildingGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
    public Guid BuildingGUID { get; set; }
    /// <summary>
    /// Floor, Room and Jack are free text, compared exactly by Compare.IsMatch.
    /// </summary>
    [Unique.Lib.NPoco.Column("Floor")]
    [Unique.Utilities.DTO.Reflection.Column("Floor")]
    public string Floor { get; set; }
    [Unique.Lib.NPoco.Column("Room")]
    [Unique.Utilities.DTO.Reflection.Column("Room")]
    public string Room { get; set; }
    [Unique.Lib.NPoco.Column("Jack")]
    [Unique.Utilities.DTO.Reflection.Column("Jack")]
    public string Jack { get; set; }

    /// <summary>
    /// Shallow copy; Guid and string properties make the copy independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
