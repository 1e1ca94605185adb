/*
 * DTO contract for one cross-connect bulk-import row, built on the base, site, billable and
 * location contracts. Its members mirror IBulkImportRecordCrossConnect name for name, plus
 * CrossByPositionPathUsage, which has no schema member. Device port, terminal position and path
 * position are int?, and every other member here is a string. The cross entries come as a
 * by-position set, a from set, a to set and ten numbered sets of building, terminal, connection
 * group and four paths.
 */
namespace Unique.DTO
{
    /// <summary>
    /// IDTOBulkImportLocation already inherits Billable, Site and Base, so repeating them adds no
    /// members.
    /// </summary>
    public interface IDTOBulkImportCrossConnect : IDTOBulkImportBase, IDTOBulkImportSite, IDTOBulkImportBillable, IDTOBulkImportLocation
    {
        string NetworkDeviceIdentifier { get; set; }

        /// <summary>
        /// This int? and the two below are null when the row has no value.
        /// </summary>
        int? NetworkDevicePort { get; set; }

        int? TerminalPosition { get; set; }

        int? PathPosition { get; set; }

        string CrossByPositionBuilding { get; set; }

        string CrossByPositionTerminal { get; set; }

        string CrossByPositionConnectionGroup { get; set; }

        string CrossByPositionPath { get; set; }

        /// <summary>
        /// This property has no matching member in IBulkImportRecordCrossConnect.
        /// </summary>
        string CrossByPositionPathUsage { get; set; }

        string CrossFromBuilding { get; set; }

        string CrossFromTerminal { get; set; }

        string CrossFromConnectionGroup { get; set; }

        /// <summary>
        /// The from and to sets each have four numbered paths, Path1 to Path4.
        /// </summary>
        string CrossFromPath1 { get; set; }

        string CrossFromPath2 { get; set; }

        string CrossFromPath3 { get; set; }

        string CrossFromPath4 { get; set; }

        string CrossToBuilding { get; set; }

        string CrossToTerminal { get; set; }

        string CrossToConnectionGroup { get; set; }

        string CrossToPath1 { get; set; }

        string CrossToPath2 { get; set; }

        string CrossToPath3 { get; set; }

        string CrossToPath4 { get; set; }

        /// <summary>
        /// Set n uses CrossBuildingn, CrossTerminaln, CrossConnectionGroupn and CrossGroupnPath1 to
        /// 4; for example, set 7's first path is CrossGroup7Path1.
        /// </summary>
        string CrossBuilding1 { get; set; }

        string CrossTerminal1 { get; set; }

        string CrossConnectionGroup1 { get; set; }

        string CrossGroup1Path1 { get; set; }

        string CrossGroup1Path2 { get; set; }

        string CrossGroup1Path3 { get; set; }

        string CrossGroup1Path4 { get; set; }

        string CrossBuilding2 { get; set; }

        string CrossTerminal2 { get; set; }

        string CrossConnectionGroup2 { get; set; }

        string CrossGroup2Path1 { get; set; }

        string CrossGroup2Path2 { get; set; }

        string CrossGroup2Path3 { get; set; }

        string CrossGroup2Path4 { get; set; }

        string CrossBuilding3 { get; set; }

        string CrossTerminal3 { get; set; }

        string CrossConnectionGroup3 { get; set; }

        string CrossGroup3Path1 { get; set; }

        string CrossGroup3Path2 { get; set; }

        string CrossGroup3Path3 { get; set; }

        string CrossGroup3Path4 { get; set; }

        string CrossBuilding4 { get; set; }

        string CrossTerminal4 { get; set; }

        string CrossConnectionGroup4 { get; set; }

        string CrossGroup4Path1 { get; set; }

        string CrossGroup4Path2 { get; set; }

        string CrossGroup4Path3 { get; set; }

        string CrossGroup4Path4 { get; set; }

        string CrossBuilding5 { get; set; }

        string CrossTerminal5 { get; set; }

        string CrossConnectionGroup5 { get; set; }

        string CrossGroup5Path1 { get; set; }

        string CrossGroup5Path2 { get; set; }

        string CrossGroup5Path3 { get; set; }

        string CrossGroup5Path4 { get; set; }

        string CrossBuilding6 { get; set; }

        string CrossTerminal6 { get; set; }

        string CrossConnectionGroup6 { get; set; }

        string CrossGroup6Path1 { get; set; }

        string CrossGroup6Path2 { get; set; }

        string CrossGroup6Path3 { get; set; }

        string CrossGroup6Path4 { get; set; }

        string CrossBuilding7 { get; set; }

        string CrossTerminal7 { get; set; }

        string CrossConnectionGroup7 { get; set; }

        string CrossGroup7Path1 { get; set; }

        string CrossGroup7Path2 { get; set; }

        string CrossGroup7Path3 { get; set; }

        string CrossGroup7Path4 { get; set; }

        string CrossBuilding8 { get; set; }

        string CrossTerminal8 { get; set; }

        string CrossConnectionGroup8 { get; set; }

        string CrossGroup8Path1 { get; set; }

        string CrossGroup8Path2 { get; set; }

        string CrossGroup8Path3 { get; set; }

        string CrossGroup8Path4 { get; set; }

        string CrossBuilding9 { get; set; }

        string CrossTerminal9 { get; set; }

        string CrossConnectionGroup9 { get; set; }

        string CrossGroup9Path1 { get; set; }

        string CrossGroup9Path2 { get; set; }

        string CrossGroup9Path3 { get; set; }

        string CrossGroup9Path4 { get; set; }

        /// <summary>
        /// Set 10 is the last, so no more numbered sets can be held.
        /// </summary>
        string CrossBuilding10 { get; set; }

        string CrossTerminal10 { get; set; }

        string CrossConnectionGroup10 { get; set; }

        string CrossGroup10Path1 { get; set; }

        string CrossGroup10Path2 { get; set; }

        string CrossGroup10Path3 { get; set; }

        string CrossGroup10Path4 { get; set; }
    }
}
