/*
 * Maps one row of SchemaPortalConfigurationPackageRelatedServices for two mapping libraries.
 * Unlike the other views here, every name is a string literal in the attributes, and this
 * namespace has no SchemaDef or SchemaName. Each property's two Column attributes must therefore
 * be edited together to stay equal. Query in this namespace uses the class as its CommonQuery row
 * type.
 */
#region

using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

#endregion

namespace Unique.DTO.View.ConfigurationPackageRelatedServices
{
  /// <summary>
  /// The mapped name is not the namespace's last segment; both class attributes carry the same
  /// literal and must match each other.
  /// </summary>
  [Serializable]
  [TableOrView("SchemaPortalConfigurationPackageRelatedServices")]
  [TableName("SchemaPortalConfigurationPackageRelatedServices")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Field Selectors


    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("PackageGUID")]
    [Unique.Lib.NPoco.Column("PackageGUID")]
    public Guid PackageGUID { get; set; }


    /// <summary>
    /// Int16? allows null; values are limited to the short range.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Sort_Position")]
    [Unique.Lib.NPoco.Column("Sort_Position")]
    public Int16? SortPosition { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Package_Name")]
    [Unique.Lib.NPoco.Column("Package_Name")]
    public string PackageName { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
    [Unique.Lib.NPoco.Column("Vendor_Name")]
    public string VendorName { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Equipment_Or_Service_Type")]
    [Unique.Lib.NPoco.Column("Equipment_Or_Service_Type")]
    public string EquipmentOrServiceType { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
    [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
    public string EquipmentorServiceName { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
    [Unique.Lib.NPoco.Column("Part_Name")]
    public string PartName { get; set; }


    /// <summary>
    /// Decimal? can be null; lifted arithmetic on it yields null if any operand is null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
    [Unique.Lib.NPoco.Column("Recurring_Cost")]
    public Decimal? RecurringCost { get; set; }


    /// <summary>
    /// The five ES_Misc columns are plain strings; this class attaches no meaning to them.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("ES_Misc_1")]
    [Unique.Lib.NPoco.Column("ES_Misc_1")]
    public string ESMisc1 { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ES_Misc_2")]
    [Unique.Lib.NPoco.Column("ES_Misc_2")]
    public string ESMisc2 { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ES_Misc_3")]
    [Unique.Lib.NPoco.Column("ES_Misc_3")]
    public string ESMisc3 { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ES_Misc_4")]
    [Unique.Lib.NPoco.Column("ES_Misc_4")]
    public string ESMisc4 { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ES_Misc_5")]
    [Unique.Lib.NPoco.Column("ES_Misc_5")]
    public string ESMisc5 { get; set; }

    #endregion

    /// <summary>
    /// Shallow copy; all properties are value types, nullable value types or strings, so edits to
    /// the copy stay off the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) MemberwiseClone();
    }
  }
}
