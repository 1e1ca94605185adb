/*
 * Describes one row of the ConfigurationPackageList view for two mapping libraries at once. The
 * class attributes give both libraries the SchemaDef view name. Each property carries a Column
 * attribute from each library with the same SchemaDef constant, so both libraries resolve the
 * property to one column. Query in this namespace uses the class as its CommonQuery row type, and
 * Copy duplicates a loaded row.
 */
#region

using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

#endregion

namespace Unique.DTO.View.ConfigurationPackageList
{
  /// <summary>
  /// With ExplicitColumns, in the NPoco convention, only properties marked with Column are mapped,
  /// so a new property without both attributes is ignored by that mapper.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [TableName(SchemaDef.TableOrViewName)]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Field Selectors


    /// <summary>
    /// Site text and SiteGUID are mapped separately; nothing here keeps them in step.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
    public string Site { get; set; }


    /// <summary>
    /// Guid? allows null; SiteGUID, OrganizationGUID and PackageCategoryGUID are nullable here,
    /// while GUID and WorkFlowGUID are plain Guid and always hold a value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
    public Guid? SiteGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganization)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganization)]
    public string Organization { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
    public Guid? OrganizationGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigurationPackageCategory)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdConfigurationPackageCategory)]
    public string ConfigurationPackageCategory { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageName)]
    public string PackageName { get; set; }


    /// <summary>
    /// PackageType, PackageAction and LimitBySubscriberType are stored as raw bytes; this class
    /// attaches no meaning to the numbers.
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
    /// SortOrder is int? and can be null, so sorting code must choose where rows without a value
    /// go.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSortOrder)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSortOrder)]
    public int? SortOrder { get; set; }

    #endregion

    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value type
    /// or an immutable string, so setting a property on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) MemberwiseClone();
    }
  }
}
