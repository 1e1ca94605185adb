/*
 * Parent-display StandardSetTemplate: the Display template model plus ten child collections, each
 * holding rows of a table whose key column matches this template's GUID. Four use parent-display
 * types that carry their own children, so one template reaches devices, buttons, button features
 * and their nested lists below it; the other six use Display types. Nothing here fills them, so
 * each is null until assigned.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetTemplate : Unique.Lib.Model.Display.StandardSetTemplate
  {
    public StandardSetTemplate() 
    {

    }
    /// <summary>
    /// Devices whose StandardSetTemplateGUID equals this template's GUID; each carries eight lists
    /// of its own.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetDevice", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<StandardSetDevice> StandardSetDeviceRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButton", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<StandardSetTemplateButton> StandardSetTemplateButtonRecords { get; set; }
    /// <summary>
    /// Features matched on StandardSetTemplateGUID, whereas StandardSetTemplateButton's own feature
    /// list matches on StandardSetTemplateButtonGUID.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButtonFeature", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<StandardSetTemplateButtonFeature> StandardSetTemplateButtonFeatureRecords { get; set; }
    /// <summary>
    /// TargetTable is the table name Standard_Set_Template_Cisco_CTI_Phone, which differs from the
    /// StandardSetTemplateCiscoCtiPhone class it is typed as.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "Standard_Set_Template_Cisco_CTI_Phone", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCiscoCtiPhone> StandardSetTemplateCiscoCtiPhoneRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<StandardSetTemplateCiscoPhone> StandardSetTemplateCiscoPhoneRecords { get; set; }
    /// <summary>
    /// BulkImportFile holds the template's GUID in a column named SetTemplateGUID, not
    /// StandardSetTemplateGUID like the other links.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportFile", TargetColumn = "SetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.BulkImportFile> BulkImportFileRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCALTETIXDevice", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCALTETIXDevice> StandardSetTemplateCALTETIXDeviceRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateCALTETIXStation", TargetColumn = "StandardSetTemplateGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateCALTETIXStation> StandardSetTemplateCALTETIXStationRecords { get; set; }
  
  }
}
