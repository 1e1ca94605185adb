/*
 * Supplies the column names of the BulkImportStandardDirectory table as strings, one method per
 * column, plus TableOrViewName for the table itself. Each column method starts from a fixed
 * literal. Only when its includeTableName argument is true does it put the table name and a dot in
 * front, giving the table.column form. No method reads or writes any field, so calls can come in
 * any order, from any instance, and always give the same result for the same argument. Every
 * method spells out the table name again rather than taking it from TableOrViewName, so all copies
 * must change together.
 */
using System;
using Unique.DTO.Table;
using Unique.DTO.View;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BulkImportStandardDirectory
{
    /// <summary>
    /// Marked serializable though the class declares no fields, so a serialized instance carries no
    /// data and a deserialized one behaves exactly like a freshly constructed one.
    /// </summary>
    [System.Serializable()]
    public class SchemaName : IBulkImportRecordCrossConnect, IBulkImportRecordLocation, IBulkImportRecordBillable, IBulkImportRecordBase
    {
        #region Properties

        /// <summary>
        /// Returns the bare table name, with no schema, database or dot. The column methods prepend
        /// this same literal, so renaming the table here alone would leave every qualified column
        /// name pointing at the old table.
        /// </summary>
        public string TableOrViewName()
        {
            return "BulkImportStandardDirectory";
        }

        /// <summary>
        /// Worked example: FnGUID() returns "GUID" and FnGUID(true) returns
        /// "BulkImportStandardDirectory.GUID". The parameter defaults to false, so omitting it
        /// always yields the unqualified name.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // result holds the bare column name and is returned unchanged whenever
            // includeTableName is false.
            string result = "GUID";
            // Qualification is plain concatenation with a literal dot. Nothing is quoted,
            // bracketed or escaped, and case is kept as written, so a caller that needs delimited
            // identifiers must add the delimiters itself.
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            // Nothing is cached between calls; a qualified result is rebuilt from the two literals
            // every time.
            return result;
        }

        /// <summary>
        /// Column names are spelled out per method and cannot be derived from method names by rule.
        /// FnImportStatus maps to "Import_Status", with an underscore the method name lacks, while
        /// FnSiteGUID below maps to "SiteGUID" with none.
        /// </summary>
        public string FnImportStatus(bool includeTableName = false)
        {
            // Trace for FnImportStatus(true): result starts as "Import_Status", the condition
            // holds, and the return is "BulkImportStandardDirectory.Import_Status".
            string result = "Import_Status";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Like every column method, this one only names the column; it says nothing about the
        /// column's type, length or nullability.
        /// </summary>
        public string FnImportProcessNotes(bool includeTableName = false)
        {
            string result = "Import_Process_Notes";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnStandardDirectoryNumber(true) returns
        /// "BulkImportStandardDirectory.Standard_Directory_Number". Each word boundary of the
        /// method name becomes an underscore here, which is not the case for the GUID columns that
        /// follow.
        /// </summary>
        public string FnStandardDirectoryNumber(bool includeTableName = false)
        {
            string result = "Standard_Directory_Number";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The record-reference columns from here to FnAccountGUID, and FnBuildingGUID further
        /// down, join GUID to the preceding word with no underscore, e.g. "SiteGUID" and
        /// "OrganizationGUID". This differs from the underscored date and device columns.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnOrganizationGUID(true) returns "BulkImportStandardDirectory.OrganizationGUID".
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = "SubscriberGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnCustomerCodeGUID maps to "CustomerCodeGUID": three words run together with no
        /// separator, so a pattern that inserts underscores at capital letters would produce the
        /// wrong name here.
        /// </summary>
        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            string result = "CustomerCodeGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// An unqualified call returns "AccountGUID"; with includeTableName true the result is
        /// "BulkImportStandardDirectory.AccountGUID".
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
            string result = "AccountGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date form a pair. Only their names are given here,
        /// and nothing in this class checks or relates the values stored in them.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string result = "Billing_Start_Date";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnBillingEndDate mirrors FnBillingStartDate with End in place of Start; both qualify
        /// with the same table literal.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string result = "Billing_End_Date";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// BuildingGUID sits apart from the other GUID references, just before the Floor, Room and
        /// Jack columns, but follows the same unseparated spelling.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = "BuildingGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Floor, Room and Jack are single-word names, so the qualified form is just table, dot and
        /// word, e.g. "BulkImportStandardDirectory.Floor". No delimiters are added even for such
        /// short, common words.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string result = "Floor";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnRoom(bool includeTableName = false)
        {
            string result = "Room";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Jack completes the single-word trio; FnJack(true) gives
        /// "BulkImportStandardDirectory.Jack".
        /// </summary>
        public string FnJack(bool includeTableName = false)
        {
            string result = "Jack";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Network_Device_Identifier and Network_Device_Port are underscored throughout;
        /// FnNetworkDevicePort(true) gives "BulkImportStandardDirectory.Network_Device_Port".
        /// </summary>
        public string FnNetworkDeviceIdentifier(bool includeTableName = false)
        {
            string result = "Network_Device_Identifier";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnNetworkDevicePort(bool includeTableName = false)
        {
            string result = "Network_Device_Port";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Terminal_Position and Path_Position stand alone and are not part of any of the numbered
        /// cross groups further down; their names carry no numeral.
        /// </summary>
        public string FnTerminalPosition(bool includeTableName = false)
        {
            string result = "Terminal_Position";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnPathPosition() returns "Path_Position", which is distinct both from the numbered cross
        /// path names and from Cross_By_Position_Path.
        /// </summary>
        public string FnPathPosition(bool includeTableName = false)
        {
            string result = "Path_Position";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The five Cross_By_Position_ columns, from building through path usage, form one set.
        /// Unlike the From and To sets below, it has a single unnumbered path column plus a path
        /// usage column, and no numbered paths.
        /// </summary>
        public string FnCrossByPositionBuilding(bool includeTableName = false)
        {
            string result = "Cross_By_Position_Building";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossByPositionTerminal(bool includeTableName = false)
        {
            string result = "Cross_By_Position_Terminal";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossByPositionConnectionGroup(bool includeTableName = false)
        {
            string result = "Cross_By_Position_Connection_Group";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Cross_By_Position_Path has no numeral, unlike every path name in the From, To and
        /// numbered group sets.
        /// </summary>
        public string FnCrossByPositionPath(bool includeTableName = false)
        {
            string result = "Cross_By_Position_Path";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Cross_By_Position_Path_Usage is the only column name in the class containing "Usage".
        /// Its method name, FnCrossByPositionPathUsage, drops the underscores but keeps the word
        /// order.
        /// </summary>
        public string FnCrossByPositionPathUsage(bool includeTableName = false)
        {
            string result = "Cross_By_Position_Path_Usage";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The From set has building, terminal and connection group followed by four numbered
        /// paths, Cross_From_Path_1 to Cross_From_Path_4, seven names in all.
        /// </summary>
        public string FnCrossFromBuilding(bool includeTableName = false)
        {
            string result = "Cross_From_Building";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossFromTerminal(bool includeTableName = false)
        {
            string result = "Cross_From_Terminal";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The From and To connection group columns keep the full word Connection:
        /// "Cross_From_Connection_Group" here, "Cross_To_Connection_Group" below.
        /// </summary>
        public string FnCrossFromConnectionGroup(bool includeTableName = false)
        {
            string result = "Cross_From_Connection_Group";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The path numeral follows an underscore in the column ("Cross_From_Path_1") but sits
        /// directly after Path in the method name (FnCrossFromPath1).
        /// </summary>
        public string FnCrossFromPath1(bool includeTableName = false)
        {
            string result = "Cross_From_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossFromPath2(bool includeTableName = false)
        {
            string result = "Cross_From_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossFromPath3(bool includeTableName = false)
        {
            string result = "Cross_From_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Cross_From_Path_4 is the highest From path; the From set provides exactly paths 1 to 4.
        /// </summary>
        public string FnCrossFromPath4(bool includeTableName = false)
        {
            string result = "Cross_From_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The To set mirrors the From set one for one, with To in place of From in each name, so
        /// FnCrossToTerminal(true) returns "BulkImportStandardDirectory.Cross_To_Terminal".
        /// </summary>
        public string FnCrossToBuilding(bool includeTableName = false)
        {
            string result = "Cross_To_Building";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossToTerminal(bool includeTableName = false)
        {
            string result = "Cross_To_Terminal";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Cross_To_Connection_Group keeps Connection, matching its From counterpart.
        /// </summary>
        public string FnCrossToConnectionGroup(bool includeTableName = false)
        {
            string result = "Cross_To_Connection_Group";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossToPath1(bool includeTableName = false)
        {
            string result = "Cross_To_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossToPath2(bool includeTableName = false)
        {
            string result = "Cross_To_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossToPath3(bool includeTableName = false)
        {
            string result = "Cross_To_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Cross_To_Path_4 closes the To set; together the From and To sets give eight path names,
        /// four each.
        /// </summary>
        public string FnCrossToPath4(bool includeTableName = false)
        {
            string result = "Cross_To_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Ten numbered groups start here, 1 to 10, each with seven names in a fixed order:
        /// building, terminal, connection group, then paths 1 to 4. That makes 70 names, from
        /// Cross_Building_1 to Cross_Group_10_Path_4.
        /// </summary>
        public string FnCrossBuilding1(bool includeTableName = false)
        {
            string result = "Cross_Building_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal1(bool includeTableName = false)
        {
            string result = "Cross_Terminal_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The connection group column keeps the word Connection ("Cross_Connection_Group_1"),
        /// while the path columns of the same group drop it ("Cross_Group_1_Path_1"). Code that
        /// builds these names from a pattern must follow both spellings.
        /// </summary>
        public string FnCrossConnectionGroup1(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group number comes before path number: FnCrossGroup1Path2 gives "Cross_Group_1_Path_2",
        /// where 1 is the group and 2 the path within it.
        /// </summary>
        public string FnCrossGroup1Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_1_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The path digit changes down the group while the group digit holds: Path_1, Path_2,
        /// Path_3 and Path_4 all sit under Group_1.
        /// </summary>
        public string FnCrossGroup1Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_1_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup1Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_1_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup1Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_1_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 2 repeats group 1's seven names with the group numeral changed to 2; nothing else
        /// in the literals differs.
        /// </summary>
        public string FnCrossBuilding2(bool includeTableName = false)
        {
            string result = "Cross_Building_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal2(bool includeTableName = false)
        {
            string result = "Cross_Terminal_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup2(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnCrossGroup2Path1(true) traces to "BulkImportStandardDirectory." +
        /// "Cross_Group_2_Path_1", i.e. "BulkImportStandardDirectory.Cross_Group_2_Path_1".
        /// </summary>
        public string FnCrossGroup2Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_2_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup2Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_2_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup2Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_2_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup2Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_2_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// In group 3, the numeral appears at the end of the building, terminal and connection
        /// group names but in the middle of the path names, e.g. "Cross_Terminal_3" versus
        /// "Cross_Group_3_Path_1".
        /// </summary>
        public string FnCrossBuilding3(bool includeTableName = false)
        {
            string result = "Cross_Building_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal3(bool includeTableName = false)
        {
            string result = "Cross_Terminal_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup3(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup3Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_3_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup3Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_3_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup3Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_3_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Fourth path of group 3, "Cross_Group_3_Path_4"; path numbers run 1 to 4 in every group,
        /// never higher.
        /// </summary>
        public string FnCrossGroup3Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_3_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 4 begins; as in every group, the building name leads and the four path names close
        /// the group.
        /// </summary>
        public string FnCrossBuilding4(bool includeTableName = false)
        {
            string result = "Cross_Building_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal4(bool includeTableName = false)
        {
            string result = "Cross_Terminal_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup4(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// With includeTableName left at its default, FnCrossGroup4Path1() returns just
        /// "Cross_Group_4_Path_1".
        /// </summary>
        public string FnCrossGroup4Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_4_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup4Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_4_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup4Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_4_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup4Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_4_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 5, the middle of the ten; FnCrossBuilding5(true) gives
        /// "BulkImportStandardDirectory.Cross_Building_5".
        /// </summary>
        public string FnCrossBuilding5(bool includeTableName = false)
        {
            string result = "Cross_Building_5";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal5(bool includeTableName = false)
        {
            string result = "Cross_Terminal_5";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup5(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_5";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnCrossGroup5Path1(true) yields "BulkImportStandardDirectory.Cross_Group_5_Path_1".
        /// </summary>
        public string FnCrossGroup5Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_5_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup5Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_5_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup5Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_5_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup5Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_5_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 6 begins; its literals differ from group 5's only in the digit 6.
        /// </summary>
        public string FnCrossBuilding6(bool includeTableName = false)
        {
            string result = "Cross_Building_6";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal6(bool includeTableName = false)
        {
            string result = "Cross_Terminal_6";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup6(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_6";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup6Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_6_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup6Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_6_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup6Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_6_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup6Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_6_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 7 begins. Every numbered name, group 7 included, carries the numeral as its own
        /// underscore-separated token, so "Cross_Building_7" never runs into the word before it.
        /// </summary>
        public string FnCrossBuilding7(bool includeTableName = false)
        {
            string result = "Cross_Building_7";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal7(bool includeTableName = false)
        {
            string result = "Cross_Terminal_7";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup7(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_7";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 7 paths follow; FnCrossGroup7Path3 maps to "Cross_Group_7_Path_3".
        /// </summary>
        public string FnCrossGroup7Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_7_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup7Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_7_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup7Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_7_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup7Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_7_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 8 begins; FnCrossTerminal8 and FnCrossConnectionGroup8 below give
        /// "Cross_Terminal_8" and "Cross_Connection_Group_8".
        /// </summary>
        public string FnCrossBuilding8(bool includeTableName = false)
        {
            string result = "Cross_Building_8";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal8(bool includeTableName = false)
        {
            string result = "Cross_Terminal_8";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup8(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_8";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Path 1 of group 8 is "Cross_Group_8_Path_1"; when qualified, it is prefixed by the table
        /// name and a dot like every other column.
        /// </summary>
        public string FnCrossGroup8Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_8_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup8Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_8_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup8Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_8_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup8Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_8_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 9 is the last group with a one-digit numeral, so each of its names has the same
        /// length as the name with the same role in groups 1 to 8.
        /// </summary>
        public string FnCrossBuilding9(bool includeTableName = false)
        {
            string result = "Cross_Building_9";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal9(bool includeTableName = false)
        {
            string result = "Cross_Terminal_9";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup9(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_9";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 9 paths follow the same Cross_Group_N_Path_M pattern, with N fixed at 9 and M
        /// running from 1 to 4.
        /// </summary>
        public string FnCrossGroup9Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_9_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup9Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_9_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup9Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_9_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup9Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_9_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Group 10 is the last, and its literals carry a two-digit numeral, e.g.
        /// "Cross_Building_10". In an ordinal text sort these names therefore fall between those of
        /// groups 1 and 2.
        /// </summary>
        public string FnCrossBuilding10(bool includeTableName = false)
        {
            string result = "Cross_Building_10";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossTerminal10(bool includeTableName = false)
        {
            string result = "Cross_Terminal_10";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossConnectionGroup10(bool includeTableName = false)
        {
            string result = "Cross_Connection_Group_10";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Two digits sit between Group and Path here: "Cross_Group_10_Path_1". Any parser
        /// splitting these names on underscores must accept a multi-digit group number.
        /// </summary>
        public string FnCrossGroup10Path1(bool includeTableName = false)
        {
            string result = "Cross_Group_10_Path_1";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup10Path2(bool includeTableName = false)
        {
            string result = "Cross_Group_10_Path_2";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        public string FnCrossGroup10Path3(bool includeTableName = false)
        {
            string result = "Cross_Group_10_Path_3";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Last of the 70 numbered names: FnCrossGroup10Path4(true) returns
        /// "BulkImportStandardDirectory.Cross_Group_10_Path_4".
        /// </summary>
        public string FnCrossGroup10Path4(bool includeTableName = false)
        {
            string result = "Cross_Group_10_Path_4";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// The four GUID columns that close the list follow the unseparated style of SiteGUID:
        /// "BulkImportProjectGUID", not "Bulk_Import_Project_GUID".
        /// </summary>
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            string result = "BulkImportProjectGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// FnBulkImportFileGUID(true) returns "BulkImportStandardDirectory.BulkImportFileGUID", in
        /// which the text BulkImport appears twice: once in the table name and once in the column.
        /// </summary>
        public string FnBulkImportFileGUID(bool includeTableName = false)
        {
            string result = "BulkImportFileGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// Maps to "ImportedRecordGUID"; note Imported, not Import, in both the method and the
        /// column name.
        /// </summary>
        public string FnImportedRecordGUID(bool includeTableName = false)
        {
            string result = "ImportedRecordGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        /// <summary>
        /// SystemDataChangeGUID is the last column in the class; FnSystemDataChangeGUID() with no
        /// argument returns it bare.
        /// </summary>
        public string FnSystemDataChangeGUID(bool includeTableName = false)
        {
            string result = "SystemDataChangeGUID";
            if (includeTableName)
                result = "BulkImportStandardDirectory." + result;
            return result;
        }

        #endregion
    }

}
