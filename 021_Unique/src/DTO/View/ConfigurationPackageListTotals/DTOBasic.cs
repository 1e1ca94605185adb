/*
 * Maps one row of the ConfigurationPackageListTotals view with the same dual-attribute pattern as
 * ConfigurationPackageList's DTOBasic. It drops the site, organization and category-name columns
 * and adds TotalOneTimeCost and TotalRecurringCost. Every other property repeats that class's
 * names and types. Query in this namespace uses it as its CommonQuery row type.
 */
#region

using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

#endregion

namespace Unique.DTO.View.ConfigurationPackageListTotals
{
  /// <summary>
  /// The view name comes from this namespace's SchemaDef, and ExplicitColumns, in the NPoco
  /// convention, maps only properties marked with Column.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [TableName(SchemaDef.TableOrViewName)]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Field Selectors


    /// <summary>
    /// Decimal? can be null, and C# lifted addition on Decimal? yields null when either side is
    /// null, so handle null before adding the two totals.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalOneTimeCost)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalOneTimeCost)]
    public Decimal? TotalOneTimeCost { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalRecurringCost)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTotalRecurringCost)]
    public Decimal? TotalRecurringCost { get; set; }


    /// <summary>
    /// GUID and WorkFlowGUID are plain Guid, while PackageCategoryGUID below is nullable.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageName)]
    public string PackageName { get; set; }


    /// <summary>
    /// PackageType, PackageAction and LimitBySubscriberType are raw bytes with no meaning attached
    /// here.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageType)]
    public byte PackageType { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageAction)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageAction)]
    public byte PackageAction { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageCategoryGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageCategoryGUID)]
    public Guid? PackageCategoryGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdWorkFlowGUID)]
    public Guid WorkFlowGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsPrivate)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdIsPrivate)]
    public bool IsPrivate { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLimitBySite)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdLimitBySite)]
    public bool LimitBySite { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLimitByOrganization)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdLimitByOrganization)]
    public bool LimitByOrganization { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLimitBySubscriberType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdLimitBySubscriberType)]
    public byte LimitBySubscriberType { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRequiresResourceApproval)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdRequiresResourceApproval)]
    public bool RequiresResourceApproval { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRequireFileAttachment)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdRequireFileAttachment)]
    public bool RequireFileAttachment { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFileAttachmentNote)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdFileAttachmentNote)]
    public string FileAttachmentNote { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
    public string Description { get; set; }


    /// <summary>
    /// SortOrder is int? and can be null when ordering rows.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSortOrder)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSortOrder)]
    public int? SortOrder { get; set; }

    #endregion

    /// <summary>
    /// Shallow copy via MemberwiseClone. Every property is a value type, a nullable value type or
    /// an immutable string, so setting one on the copy leaves the original as it was.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) MemberwiseClone();
    }
  }
}
