/*
 * Maps rows of the CiscoPhoneBookLookup view onto DTOBasic. Each property carries two Column
 * attributes, one from the project's reflection utilities and one from NPoco, and both read the
 * column name from the same SchemaDef constant, so the two mappings name the same column.
 * ExplicitColumns makes NPoco map only properties that carry its Column attribute. Query is an
 * empty subclass of CommonQuery over this DTO.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CiscoPhoneBookLookup
{
  /*
   * View: CiscoPhoneBookLookup
   */
 
  [Serializable]
  [TableOrView("CiscoPhoneBookLookup")]
  [TableName("CiscoPhoneBookLookup")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase
                          , GUIDField
  {
    #region Column Definition

    /// <summary>
    /// GUID is a plain Guid, while SiteGUID, OrganizationGUID and BuildingGUID are Guid?, so only
    /// those three can hold null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
    public Guid? SiteGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
    public Guid? OrganizationGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
    public string DirectoryNumber {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPersonnel)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPersonnel)]
    public string Personnel {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
    public Guid? BuildingGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRoom)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdRoom)]
    public string Room {get; set;}

    /// <summary>
    /// Publishing is a byte, so it holds a value from 0 to 255 and has no null state.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishing)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdPublishing)]
    public byte Publishing {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc1)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc1)]
    public string SetMisc1 {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc2)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc2)]
    public string SetMisc2 {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc3)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc3)]
    public string SetMisc3 {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc4)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc4)]
    public string SetMisc4 {get; set;}

    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc5)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc5)]
    public string SetMisc5 {get; set;}
    #endregion
    #region Copy
    /// <summary>
    /// MemberwiseClone makes a shallow copy; since every property here is a Guid, Guid?, byte or
    /// string, the copy shares nothing that either object can change in place.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
    #endregion
  }

  /// <summary>
  /// Query adds no members; it gives CommonQuery&lt;DTOBasic&gt; a name in this view's namespace.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    
  }
}
