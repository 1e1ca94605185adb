/*
 * Parent-display StandardSetTemplateCiscoPhone: the Display model plus six child collections, each
 * a Display type stored in a table whose StandardSetTemplateCiscoPhoneGUID column holds this
 * record's GUID. The class only declares these links through ForeignKey attributes; no code here
 * queries or fills them, so each property is null after construction.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetTemplateCiscoPhone : Unique.Lib.Model.Display.StandardSetTemplateCiscoPhone
  {
    /// <summary>
    /// Empty constructor; it neither allocates the collections nor sets any base members.
    /// </summary>
    public StandardSetTemplateCiscoPhone() 
    {

    }
    /// <summary>
    /// Like the other five links here, this TargetTable string equals the element class name,
    /// unlike the Cisco CTI phone link on StandardSetTemplate.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy> StandardSetTemplateCiscoPhoneCertificationAuthorityProxyRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneDeviceInformationGroup", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneDeviceInformationGroup> StandardSetTemplateCiscoPhoneDeviceInformationGroupRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneDoNotDisturbGroup", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneDoNotDisturbGroup> StandardSetTemplateCiscoPhoneDoNotDisturbGroupRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel> StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevelRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneProductSpecificConfiguration> StandardSetTemplateCiscoPhoneProductSpecificConfigurationRecords { get; set; }
    /// <summary>
    /// Every link here uses SourceColumn GUID and the same target column, so the six lists differ
    /// only in their target table.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup", TargetColumn = "StandardSetTemplateCiscoPhoneGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup> StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroupRecords { get; set; }
  
  }
}
