/*
 * Parent-display StandardButton: the Display button model plus six child collections, each tied to
 * this button through its GUID. Every collection carries a ForeignKey attribute naming the child
 * table and the column there that holds the button's GUID. Nothing in this class loads them, so
 * each property stays null until other code assigns it.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardButton : Unique.Lib.Model.Display.StandardButton
  {
    public StandardButton() 
    {

    }
    /// <summary>
    /// The target column is spelled exactly StandardButtonGuid here, while the other five links use
    /// StandardButtonGUID.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoRoutePartitionStandardButtonAssociation", TargetColumn = "StandardButtonGuid")]
    public IEnumerable<Unique.Lib.Model.Display.CiscoRoutePartitionStandardButtonAssociation> CiscoRoutePartitionStandardButtonAssociationRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoSpeedDial", TargetColumn = "StandardButtonGUID")]
    public IEnumerable<Unique.Lib.Model.Display.CiscoSpeedDial> CiscoSpeedDialRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoSpeedDialBlf", TargetColumn = "StandardButtonGUID")]
    public IEnumerable<Unique.Lib.Model.Display.CiscoSpeedDialBlf> CiscoSpeedDialBlfRecords { get; set; }
    /// <summary>
    /// Typed with the parent-display StandardFeature, so each feature also carries its own
    /// StandardFeatureParameterRecords collection.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardFeature", TargetColumn = "StandardButtonGUID")]
    public IEnumerable<StandardFeature> StandardFeatureRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoIntercom", TargetColumn = "StandardButtonGUID")]
    public IEnumerable<Unique.Lib.Model.Display.CiscoIntercom> CiscoIntercomRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoBlfDirectedCallPark", TargetColumn = "StandardButtonGUID")]
    public IEnumerable<Unique.Lib.Model.Display.CiscoBlfDirectedCallPark> CiscoBlfDirectedCallParkRecords { get; set; }
  
  }
}
