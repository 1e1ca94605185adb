/*
 * Maps rows of the ConfigurationPackageItemList view onto DTOBasic. Each property is tagged with
 * both the project's reflection Column attribute and NPoco's, naming its column through a
 * SchemaDef constant. ExplicitColumns keeps NPoco to tagged properties only. Copy clones a row
 * shallowly, and Query is an empty CommonQuery for the type.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConfigurationPackageItemList
{
  /*
   * View: ConfigurationPackageItemList
   */
 
  [Serializable]
  [TableOrView("ConfigurationPackageItemList")]
  [TableName("ConfigurationPackageItemList")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase
                          , GUIDField
  {
    #region Column Definition

    /// <summary>
    /// Both costs are decimal?, so a null cost stays distinct from a cost of 0.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecurringCost)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdRecurringCost)]
    public decimal? RecurringCost {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOneTimeCost)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOneTimeCost)]
    public decimal? OneTimeCost {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillableCostTypeGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdBillableCostTypeGUID)]
    public Guid BillableCostTypeGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEquipmentName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentName)]
    public string EquipmentName {get; set;}

    /// <summary>
    /// InventoryPolicy is a byte, holding 0 to 255, with no null state.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInventoryPolicy)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdInventoryPolicy)]
    public byte InventoryPolicy {get; set;}

    /// <summary>
    /// IsServiceType and AllowCostAdjustment are plain bool, so each row has a definite true or
    /// false.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsServiceType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdIsServiceType)]
    public bool IsServiceType {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAllowCostAdjustment)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdAllowCostAdjustment)]
    public bool AllowCostAdjustment {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPartNameGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPartNameGUID)]
    public Guid PartNameGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
    public Guid? SiteGUID {get; set;}

    /// <summary>
    /// GUID sits in the middle of the list; NPoco matches columns by name, so its position does not
    /// affect mapping.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageGUID)]
    public Guid PackageGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEquipmentServiceMainGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentServiceMainGUID)]
    public Guid EquipmentServiceMainGUID {get; set;}

    /// <summary>
    /// EquipmentServiceItemGUID is Guid? while EquipmentServiceMainGUID is plain Guid, so only the
    /// item link may be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEquipmentServiceItemGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentServiceItemGUID)]
    public Guid? EquipmentServiceItemGUID {get; set;}

    /// <summary>
    /// QuantityNeeded is decimal?, so it can hold fractional quantities such as 2.5 as well as
    /// null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdQuantityNeeded)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdQuantityNeeded)]
    public decimal? QuantityNeeded {get; set;}

    /// <summary>
    /// SortPosition is short?, so positions range from -32768 to 32767 or are null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSortPosition)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSortPosition)]
    public short? SortPosition {get; set;}
    #endregion
    #region Copy
    /// <summary>
    /// Shallow copy via MemberwiseClone; the properties are value types and one string, so the
    /// clone shares nothing that can be changed in place.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
    #endregion
  }

  /// <summary>
  /// Query names CommonQuery&lt;DTOBasic&gt; for this view without adding members.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    
  }
}
