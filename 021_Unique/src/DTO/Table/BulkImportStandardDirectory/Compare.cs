
/*
 * Decides whether two StandardDirectory row objects hold the same data by testing 112 properties
 * in a fixed sequence and returning false at the first pair that differs. The class keeps no state
 * and its only method is static, so calls need no setup and can run in any order. A match means
 * every tested column is equal, including the key, the import status and the import notes, so it
 * is stricter than comparing keys alone. Nullable values match when both are null or both hold
 * equal values, and a null never matches a value.
 */
namespace Unique.DTO.Table.BulkImportStandardDirectory
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null: the first test reads GUID from each, so a null argument
        /// throws NullReferenceException instead of returning false. Passing the same object twice
        /// returns true, since each property equals itself.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            // The key is tested first, so rows with different GUIDs are rejected after a single
            // comparison without reading any other property.
            if (first.GUID != second.GUID) 
				return false;
			// Status and notes count toward the match, so two copies of one row whose only change
			// is a new status or note are reported as different.
			if (first.ImportStatus != second.ImportStatus) 
				return false;
			if (first.ImportProcessNotes != second.ImportProcessNotes) 
				return false;
			// Where a tested property is a string, != compares contents ordinally and
			// case-sensitively: "A1" and "a1" differ, and two nulls match.
			if (first.StandardDirectoryNumber != second.StandardDirectoryNumber) 
				return false;
			if (first.SiteGUID != second.SiteGUID) 
				return false;
			if (first.OrganizationGUID != second.OrganizationGUID) 
				return false;
			if (first.SubscriberGUID != second.SubscriberGUID) 
				return false;
			if (first.CustomerCodeGUID != second.CustomerCodeGUID) 
				return false;
			if (first.AccountGUID != second.AccountGUID) 
				return false;
			// Where the billing dates are DateTime?, != compares ticks only, so two dates with the
			// same ticks but different DateTimeKind count as equal, while null differs from every
			// date, DateTime.MinValue included.
			if (first.BillingStartDate != second.BillingStartDate) 
				return false;
			if (first.BillingEndDate != second.BillingEndDate) 
				return false;
			if (first.BuildingGUID != second.BuildingGUID) 
				return false;
			if (first.Floor != second.Floor) 
				return false;
			if (first.Room != second.Room) 
				return false;
			if (first.Jack != second.Jack) 
				return false;
			// The network device and position fields follow the location fields; the order of
			// tests changes only how soon a difference is found, never the result.
			if (first.NetworkDeviceIdentifier != second.NetworkDeviceIdentifier) 
				return false;
			if (first.NetworkDevicePort != second.NetworkDevicePort) 
				return false;
			if (first.TerminalPosition != second.TerminalPosition) 
				return false;
			if (first.PathPosition != second.PathPosition) 
				return false;
			// The five Cross_By_Position fields cover building, terminal, connection group, path
			// and path usage, with no numbered paths.
			if (first.CrossByPositionBuilding != second.CrossByPositionBuilding) 
				return false;
			if (first.CrossByPositionTerminal != second.CrossByPositionTerminal) 
				return false;
			if (first.CrossByPositionConnectionGroup != second.CrossByPositionConnectionGroup) 
				return false;
			if (first.CrossByPositionPath != second.CrossByPositionPath) 
				return false;
			if (first.CrossByPositionPathUsage != second.CrossByPositionPathUsage) 
				return false;
			// The Cross_From and Cross_To blocks each test a building, a terminal, a connection
			// group and four paths.
			if (first.CrossFromBuilding != second.CrossFromBuilding) 
				return false;
			if (first.CrossFromTerminal != second.CrossFromTerminal) 
				return false;
			if (first.CrossFromConnectionGroup != second.CrossFromConnectionGroup) 
				return false;
			if (first.CrossFromPath1 != second.CrossFromPath1) 
				return false;
			if (first.CrossFromPath2 != second.CrossFromPath2) 
				return false;
			if (first.CrossFromPath3 != second.CrossFromPath3) 
				return false;
			if (first.CrossFromPath4 != second.CrossFromPath4) 
				return false;
			if (first.CrossToBuilding != second.CrossToBuilding) 
				return false;
			if (first.CrossToTerminal != second.CrossToTerminal) 
				return false;
			if (first.CrossToConnectionGroup != second.CrossToConnectionGroup) 
				return false;
			if (first.CrossToPath1 != second.CrossToPath1) 
				return false;
			if (first.CrossToPath2 != second.CrossToPath2) 
				return false;
			if (first.CrossToPath3 != second.CrossToPath3) 
				return false;
			if (first.CrossToPath4 != second.CrossToPath4) 
				return false;
			// Numbered groups 1 to 10 each test seven fields, a building, a terminal, a connection
			// group and four paths, for 70 tests in all; group 3, path 2 is CrossGroup3Path2. A
			// property added to the table is not part of the match until a test for it is added
			// here.
			if (first.CrossBuilding1 != second.CrossBuilding1) 
				return false;
			if (first.CrossTerminal1 != second.CrossTerminal1) 
				return false;
			if (first.CrossConnectionGroup1 != second.CrossConnectionGroup1) 
				return false;
			if (first.CrossGroup1Path1 != second.CrossGroup1Path1) 
				return false;
			if (first.CrossGroup1Path2 != second.CrossGroup1Path2) 
				return false;
			if (first.CrossGroup1Path3 != second.CrossGroup1Path3) 
				return false;
			if (first.CrossGroup1Path4 != second.CrossGroup1Path4) 
				return false;
			if (first.CrossBuilding2 != second.CrossBuilding2) 
				return false;
			if (first.CrossTerminal2 != second.CrossTerminal2) 
				return false;
			if (first.CrossConnectionGroup2 != second.CrossConnectionGroup2) 
				return false;
			if (first.CrossGroup2Path1 != second.CrossGroup2Path1) 
				return false;
			if (first.CrossGroup2Path2 != second.CrossGroup2Path2) 
				return false;
			if (first.CrossGroup2Path3 != second.CrossGroup2Path3) 
				return false;
			if (first.CrossGroup2Path4 != second.CrossGroup2Path4) 
				return false;
			if (first.CrossBuilding3 != second.CrossBuilding3) 
				return false;
			if (first.CrossTerminal3 != second.CrossTerminal3) 
				return false;
			if (first.CrossConnectionGroup3 != second.CrossConnectionGroup3) 
				return false;
			if (first.CrossGroup3Path1 != second.CrossGroup3Path1) 
				return false;
			if (first.CrossGroup3Path2 != second.CrossGroup3Path2) 
				return false;
			if (first.CrossGroup3Path3 != second.CrossGroup3Path3) 
				return false;
			if (first.CrossGroup3Path4 != second.CrossGroup3Path4) 
				return false;
			if (first.CrossBuilding4 != second.CrossBuilding4) 
				return false;
			if (first.CrossTerminal4 != second.CrossTerminal4) 
				return false;
			if (first.CrossConnectionGroup4 != second.CrossConnectionGroup4) 
				return false;
			if (first.CrossGroup4Path1 != second.CrossGroup4Path1) 
				return false;
			if (first.CrossGroup4Path2 != second.CrossGroup4Path2) 
				return false;
			if (first.CrossGroup4Path3 != second.CrossGroup4Path3) 
				return false;
			if (first.CrossGroup4Path4 != second.CrossGroup4Path4) 
				return false;
			if (first.CrossBuilding5 != second.CrossBuilding5) 
				return false;
			if (first.CrossTerminal5 != second.CrossTerminal5) 
				return false;
			if (first.CrossConnectionGroup5 != second.CrossConnectionGroup5) 
				return false;
			if (first.CrossGroup5Path1 != second.CrossGroup5Path1) 
				return false;
			if (first.CrossGroup5Path2 != second.CrossGroup5Path2) 
				return false;
			if (first.CrossGroup5Path3 != second.CrossGroup5Path3) 
				return false;
			if (first.CrossGroup5Path4 != second.CrossGroup5Path4) 
				return false;
			if (first.CrossBuilding6 != second.CrossBuilding6) 
				return false;
			if (first.CrossTerminal6 != second.CrossTerminal6) 
				return false;
			if (first.CrossConnectionGroup6 != second.CrossConnectionGroup6) 
				return false;
			if (first.CrossGroup6Path1 != second.CrossGroup6Path1) 
				return false;
			if (first.CrossGroup6Path2 != second.CrossGroup6Path2) 
				return false;
			if (first.CrossGroup6Path3 != second.CrossGroup6Path3) 
				return false;
			if (first.CrossGroup6Path4 != second.CrossGroup6Path4) 
				return false;
			if (first.CrossBuilding7 != second.CrossBuilding7) 
				return false;
			if (first.CrossTerminal7 != second.CrossTerminal7) 
				return false;
			if (first.CrossConnectionGroup7 != second.CrossConnectionGroup7) 
				return false;
			if (first.CrossGroup7Path1 != second.CrossGroup7Path1) 
				return false;
			if (first.CrossGroup7Path2 != second.CrossGroup7Path2) 
				return false;
			if (first.CrossGroup7Path3 != second.CrossGroup7Path3) 
				return false;
			if (first.CrossGroup7Path4 != second.CrossGroup7Path4) 
				return false;
			if (first.CrossBuilding8 != second.CrossBuilding8) 
				return false;
			if (first.CrossTerminal8 != second.CrossTerminal8) 
				return false;
			if (first.CrossConnectionGroup8 != second.CrossConnectionGroup8) 
				return false;
			if (first.CrossGroup8Path1 != second.CrossGroup8Path1) 
				return false;
			if (first.CrossGroup8Path2 != second.CrossGroup8Path2) 
				return false;
			if (first.CrossGroup8Path3 != second.CrossGroup8Path3) 
				return false;
			if (first.CrossGroup8Path4 != second.CrossGroup8Path4) 
				return false;
			if (first.CrossBuilding9 != second.CrossBuilding9) 
				return false;
			if (first.CrossTerminal9 != second.CrossTerminal9) 
				return false;
			if (first.CrossConnectionGroup9 != second.CrossConnectionGroup9) 
				return false;
			if (first.CrossGroup9Path1 != second.CrossGroup9Path1) 
				return false;
			if (first.CrossGroup9Path2 != second.CrossGroup9Path2) 
				return false;
			if (first.CrossGroup9Path3 != second.CrossGroup9Path3) 
				return false;
			if (first.CrossGroup9Path4 != second.CrossGroup9Path4) 
				return false;
			if (first.CrossBuilding10 != second.CrossBuilding10) 
				return false;
			if (first.CrossTerminal10 != second.CrossTerminal10) 
				return false;
			if (first.CrossConnectionGroup10 != second.CrossConnectionGroup10) 
				return false;
			if (first.CrossGroup10Path1 != second.CrossGroup10Path1) 
				return false;
			if (first.CrossGroup10Path2 != second.CrossGroup10Path2) 
				return false;
			if (first.CrossGroup10Path3 != second.CrossGroup10Path3) 
				return false;
			if (first.CrossGroup10Path4 != second.CrossGroup10Path4) 
				return false;
			// The import project, file, record and change references are compared last, so two
			// rows from different imports never match even when all their directory data agrees.
			if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) 
				return false;
			if (first.BulkImportFileGUID != second.BulkImportFileGUID) 
				return false;
			if (first.ImportedRecordGUID != second.ImportedRecordGUID) 
				return false;
			if (first.SystemDataChangeGUID != second.SystemDataChangeGUID) 
				return false;

            // Reached only when all 112 tests found equal values.
            return true;
        }
    }
	
}
