/*
 * Parent-display StandardSetDevice: the Display set-device model plus eight child collections
 * drawn from tables that reference this device's GUID. The key column in those tables is not
 * uniform: StandardSetDeviceGUID, StandardSetDeviceGuid, StandardSetGUID and StandardSetGuid all
 * occur, and each attribute records the exact name. All collections stay null until assigned
 * elsewhere.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetDevice : Unique.Lib.Model.Display.StandardSetDevice
  {
    public StandardSetDevice() 
    {

    }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetToSetMainAssoc", TargetColumn = "StandardSetGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetToSetMainAssoc> StandardSetToSetMainAssocRecords { get; set; }
    /// <summary>
    /// Parent-display StandardButton, so each button here can carry features, speed dials,
    /// intercoms and other child lists.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardButton", TargetColumn = "StandardSetDeviceGUID")]
    public IEnumerable<StandardButton> StandardButtonRecords { get; set; }
    /// <summary>
    /// Features linked by StandardSetDeviceGUID; each StandardButton holds a second StandardFeature
    /// list, linked by StandardButtonGUID instead.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardFeature", TargetColumn = "StandardSetDeviceGUID")]
    public IEnumerable<StandardFeature> StandardFeatureRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetCiscoPhoneAssoc", TargetColumn = "StandardSetDeviceGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetCiscoPhoneAssoc> StandardSetCiscoPhoneAssocRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentStandardSetDeviceAssoc", TargetColumn = "StandardSetGUID")]
    public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentStandardSetDeviceAssoc> BilledAssignmentStandardSetDeviceAssocRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "StandardSetGUID")]
    public IEnumerable<Assignment> AssignmentRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobStandardSetDeviceAssoc", TargetColumn = "StandardSetDeviceGuid")]
    public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobStandardSetDeviceAssoc> PreventiveMaintenanceJobStandardSetDeviceAssocRecords { get; set; }
    /// <summary>
    /// AvayaPhone and Assignment are unqualified, so they are not the Display types used by the
    /// other lists.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaPhone", TargetColumn = "StandardSetGuid")]
    public IEnumerable<AvayaPhone> AvayaPhoneRecords { get; set; }
  
  }
}
