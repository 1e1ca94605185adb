/*
 * Maps rows of the CombinedFillPercentage view onto DTOBasic, one property per column. Every
 * property is tagged with both the project's reflection Column attribute and NPoco's Column
 * attribute, and each reads the name from the same SchemaDef constant. ExplicitColumns keeps NPoco
 * from mapping any untagged property. Copy gives a shallow clone, and Query is an empty
 * CommonQuery over this type.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CombinedFillPercentage
{
  /*
   * View: CombinedFillPercentage
   */
 
  [Serializable]
  [TableOrView("CombinedFillPercentage")]
  [TableName("CombinedFillPercentage")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase
                          , GUIDField
  {
    #region Column Definition

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimarySite)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySite)]
    public string PrimarySite {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdConnectionName)]
    public string ConnectionName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdConnectionType)]
    public string ConnectionType {get; set;}

    /// <summary>
    /// The start and end path numbers are int?, so a row may carry either bound as null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStartPathNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdStartPathNumber)]
    public int? StartPathNumber {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEndPathNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdEndPathNumber)]
    public int? EndPathNumber {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingName)]
    public string BuildingName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingType)]
    public string BuildingType {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTerminalName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTerminalName)]
    public string TerminalName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTerminalType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTerminalType)]
    public string TerminalType {get; set;}

    /// <summary>
    /// SiteGUID, TerminalGUID and BuildingGUID are plain Guid here, so callers can read them
    /// without a null check.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
    public Guid SiteGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTerminalGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTerminalGUID)]
    public Guid TerminalGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
    public Guid BuildingGUID {get; set;}

    /// <summary>
    /// The path totals are int?; C# arithmetic on them is lifted, so TotalWorking 5 plus TotalBad
    /// null gives null rather than 5.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalPaths)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalPaths)]
    public int? TotalPaths {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalWorking)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalWorking)]
    public int? TotalWorking {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalBad)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalBad)]
    public int? TotalBad {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalInUse)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalInUse)]
    public int? TotalInUse {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalReserved)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalReserved)]
    public int? TotalReserved {get; set;}

    /// <summary>
    /// PercentAvailable is a non-nullable decimal read from the view as stored; nothing in this
    /// class derives it from the totals above.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPercentAvailable)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPercentAvailable)]
    public decimal PercentAvailable {get; set;}
    #endregion
    #region Copy
    /// <summary>
    /// Shallow copy via MemberwiseClone; all properties are value types or strings, so the clone
    /// and the original change independently.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
    #endregion
  }

  /// <summary>
  /// Empty subclass that names CommonQuery&lt;DTOBasic&gt; for this view.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    
  }
}
