/*
 * Declares the column contract for a cross-connect bulk-import record as ninety-two string
 * members, each taking an optional includeTableName flag that defaults to false. The members come
 * in fixed blocks: a network device identifier and port, a terminal position and a path position,
 * a cross-by-position block of four, cross-from and cross-to blocks of seven, and ten numbered
 * blocks of seven. Each member has a same-named property, minus the Fn prefix, in
 * IDTOBulkImportCrossConnect.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    /// <summary>
    /// IBulkImportRecordLocation already inherits Billable and Base, so listing them again adds no
    /// members, though an implementation must still supply all of them.
    /// </summary>
    public interface IBulkImportRecordCrossConnect : IBulkImportRecordLocation, IBulkImportRecordBillable, IBulkImportRecordBase
    {
        /// <summary>
        /// The default belongs to the interface, so a call through this interface with no argument
        /// passes false whatever default the implementing class declares.
        /// </summary>
        string FnNetworkDeviceIdentifier(bool includeTableName = false);

        /// <summary>
        /// Pairs with the DTO's int? NetworkDevicePort; TerminalPosition and PathPosition are the
        /// only other int? cross-connect properties.
        /// </summary>
        string FnNetworkDevicePort(bool includeTableName = false);

        string FnTerminalPosition(bool includeTableName = false);

        string FnPathPosition(bool includeTableName = false);

        /// <summary>
        /// The cross-by-position block has a single Path member, and the DTO's
        /// CrossByPositionPathUsage has no member here.
        /// </summary>
        string FnCrossByPositionBuilding(bool includeTableName = false);

        string FnCrossByPositionTerminal(bool includeTableName = false);

        string FnCrossByPositionConnectionGroup(bool includeTableName = false);

        string FnCrossByPositionPath(bool includeTableName = false);

        /// <summary>
        /// The cross-from block is building, terminal and connection group, then Path1 to Path4,
        /// and the cross-to block repeats that shape.
        /// </summary>
        string FnCrossFromBuilding(bool includeTableName = false);

        string FnCrossFromTerminal(bool includeTableName = false);

        string FnCrossFromConnectionGroup(bool includeTableName = false);

        string FnCrossFromPath1(bool includeTableName = false);

        string FnCrossFromPath2(bool includeTableName = false);

        string FnCrossFromPath3(bool includeTableName = false);

        string FnCrossFromPath4(bool includeTableName = false);

        string FnCrossToBuilding(bool includeTableName = false);

        string FnCrossToTerminal(bool includeTableName = false);

        string FnCrossToConnectionGroup(bool includeTableName = false);

        string FnCrossToPath1(bool includeTableName = false);

        string FnCrossToPath2(bool includeTableName = false);

        string FnCrossToPath3(bool includeTableName = false);

        string FnCrossToPath4(bool includeTableName = false);

        /// <summary>
        /// Block n holds FnCrossBuildingn, FnCrossTerminaln, FnCrossConnectionGroupn and
        /// FnCrossGroupnPath1 to 4, so block 3's second path is FnCrossGroup3Path2, with the number
        /// placed before "Path".
        /// </summary>
        string FnCrossBuilding1(bool includeTableName = false);

        string FnCrossTerminal1(bool includeTableName = false);

        string FnCrossConnectionGroup1(bool includeTableName = false);

        string FnCrossGroup1Path1(bool includeTableName = false);

        string FnCrossGroup1Path2(bool includeTableName = false);

        string FnCrossGroup1Path3(bool includeTableName = false);

        string FnCrossGroup1Path4(bool includeTableName = false);

        string FnCrossBuilding2(bool includeTableName = false);

        string FnCrossTerminal2(bool includeTableName = false);

        string FnCrossConnectionGroup2(bool includeTableName = false);

        string FnCrossGroup2Path1(bool includeTableName = false);

        string FnCrossGroup2Path2(bool includeTableName = false);

        string FnCrossGroup2Path3(bool includeTableName = false);

        string FnCrossGroup2Path4(bool includeTableName = false);

        string FnCrossBuilding3(bool includeTableName = false);

        string FnCrossTerminal3(bool includeTableName = false);

        string FnCrossConnectionGroup3(bool includeTableName = false);

        string FnCrossGroup3Path1(bool includeTableName = false);

        string FnCrossGroup3Path2(bool includeTableName = false);

        string FnCrossGroup3Path3(bool includeTableName = false);

        string FnCrossGroup3Path4(bool includeTableName = false);

        string FnCrossBuilding4(bool includeTableName = false);

        string FnCrossTerminal4(bool includeTableName = false);

        string FnCrossConnectionGroup4(bool includeTableName = false);

        string FnCrossGroup4Path1(bool includeTableName = false);

        string FnCrossGroup4Path2(bool includeTableName = false);

        string FnCrossGroup4Path3(bool includeTableName = false);

        string FnCrossGroup4Path4(bool includeTableName = false);

        string FnCrossBuilding5(bool includeTableName = false);

        string FnCrossTerminal5(bool includeTableName = false);

        string FnCrossConnectionGroup5(bool includeTableName = false);

        string FnCrossGroup5Path1(bool includeTableName = false);

        string FnCrossGroup5Path2(bool includeTableName = false);

        string FnCrossGroup5Path3(bool includeTableName = false);

        string FnCrossGroup5Path4(bool includeTableName = false);

        string FnCrossBuilding6(bool includeTableName = false);

        string FnCrossTerminal6(bool includeTableName = false);

        string FnCrossConnectionGroup6(bool includeTableName = false);

        string FnCrossGroup6Path1(bool includeTableName = false);

        string FnCrossGroup6Path2(bool includeTableName = false);

        string FnCrossGroup6Path3(bool includeTableName = false);

        string FnCrossGroup6Path4(bool includeTableName = false);

        string FnCrossBuilding7(bool includeTableName = false);

        string FnCrossTerminal7(bool includeTableName = false);

        string FnCrossConnectionGroup7(bool includeTableName = false);

        string FnCrossGroup7Path1(bool includeTableName = false);

        string FnCrossGroup7Path2(bool includeTableName = false);

        string FnCrossGroup7Path3(bool includeTableName = false);

        string FnCrossGroup7Path4(bool includeTableName = false);

        string FnCrossBuilding8(bool includeTableName = false);

        string FnCrossTerminal8(bool includeTableName = false);

        string FnCrossConnectionGroup8(bool includeTableName = false);

        string FnCrossGroup8Path1(bool includeTableName = false);

        string FnCrossGroup8Path2(bool includeTableName = false);

        string FnCrossGroup8Path3(bool includeTableName = false);

        string FnCrossGroup8Path4(bool includeTableName = false);

        string FnCrossBuilding9(bool includeTableName = false);

        string FnCrossTerminal9(bool includeTableName = false);

        string FnCrossConnectionGroup9(bool includeTableName = false);

        string FnCrossGroup9Path1(bool includeTableName = false);

        string FnCrossGroup9Path2(bool includeTableName = false);

        string FnCrossGroup9Path3(bool includeTableName = false);

        string FnCrossGroup9Path4(bool includeTableName = false);

        /// <summary>
        /// Block 10 is the last, so a record with more cross entries has no members here to hold
        /// them.
        /// </summary>
        string FnCrossBuilding10(bool includeTableName = false);

        string FnCrossTerminal10(bool includeTableName = false);

        string FnCrossConnectionGroup10(bool includeTableName = false);

        string FnCrossGroup10Path1(bool includeTableName = false);

        string FnCrossGroup10Path2(bool includeTableName = false);

        string FnCrossGroup10Path3(bool includeTableName = false);

        /// <summary>
        /// A block 11 would need seven members here and seven matching DTO properties.
        /// </summary>
        string FnCrossGroup10Path4(bool includeTableName = false);
    }
}
