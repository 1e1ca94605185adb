/*
 * Maps rows of the ComponentSubscriberView view onto DTOBasic. Each property is tagged with the
 * project's reflection Column attribute and NPoco's Column attribute, and both name the column
 * through one SchemaDef constant. ExplicitColumns limits NPoco to tagged properties. Copy clones a
 * row shallowly, and Query is an empty CommonQuery for the type.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ComponentSubscriberView
{
  /*
   * View: ComponentSubscriberView
   */
 
  [Serializable]
  [TableOrView("ComponentSubscriberView")]
  [TableName("ComponentSubscriberView")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase
                          , GUIDField
  {
    #region Column Definition

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
    public string LastName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
    public string FirstName {get; set;}

    /// <summary>
    /// FullName is read from its own column; nothing in this class builds it from FirstName and
    /// LastName.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFullName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdFullName)]
    public string FullName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdUserName)]
    public string UserName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRank)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdRank)]
    public string Rank {get; set;}

    /// <summary>
    /// SiteGUID is a plain Guid while OrganizationGUID is Guid?, so only the organization link may
    /// be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
    public Guid SiteGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
    public Guid? OrganizationGUID {get; set;}

    /// <summary>
    /// SiteName and OrganizationName are read as stored next to their GUIDs; this class does not
    /// look them up.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteName)]
    public string SiteName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
    public string OrganizationName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdEmailAddress)]
    public string EmailAddress {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactPhoneNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdContactPhoneNumber)]
    public string ContactPhoneNumber {get; set;}

    /// <summary>
    /// The group name and TCOGuid are separate columns, a string and a Guid?, so either may be null
    /// without the other being null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTelephoneControlOfficerGroup)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTelephoneControlOfficerGroup)]
    public string TelephoneControlOfficerGroup {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTCOGuid)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
    public Guid? TCOGuid {get; set;}
    #endregion
    #region Copy
    /// <summary>
    /// Shallow copy via MemberwiseClone; every property is a Guid, Guid? or string, so the copy
    /// shares no state that can be changed in place.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
    #endregion
  }

  /// <summary>
  /// Query only names CommonQuery&lt;DTOBasic&gt; for this view.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    
  }
}
