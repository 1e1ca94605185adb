/*
 * Builds a two-line call-record pattern in code and feeds it wrapped raw lines, then checks what
 * MatchProcessViewModel.TryMatch reports and which rows land in the pattern's table. Most tests
 * start from CallSource, change one setting, and read the match result, the number of lines taken,
 * or cells of the first row. Other tests call single criteria directly through IsMatch, move a
 * raw-line selection into a criteria, and step MatchSetupViewModel through a buffer of lines.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.MatchSource;
using Unique.Framework.Collect;
using Xunit;
using RawRecord = Unique.DTO.Table.CollectRawRecord.DTOBasic;

namespace UniqueCAIRSWPF.Tests
{
    /// <summary>
    /// The match engine: a pattern's lines and criteria decide whether raw call-record lines match,
    /// and its fields cut the matched record into a row.
    /// </summary>
    public class MatchEngineTests
    {
        // A two-line call record: "C" record header with the extension at 3..6, then the dialled number at 3..12.
        private const string Header = "C 4711 20260114";
        private const string Dialled = "D 0123456789";

        /// <summary>
        /// The pattern has two lines in order, each recognised by the text at position 1. Each
        /// field reads from whichever line is SelectedLine when AddField is called, so SelectedLine
        /// is set before each field is added; both fields start at 3 yet yield different values.
        /// </summary>
        private static MatchSourceViewModel CallSource()
        {
            var source = new MatchSourceViewModel();
            source.DTO.DestinationTable = "CallRecord";
            source.AddPattern();
            var pattern = source.SelectedPattern;
            var first = pattern.AddLine();
            var c1 = first.AddCriteria();
            c1.MatchPosition = 1;
            c1.MatchValue = "C ";
            var second = pattern.AddLine();
            var c2 = second.AddCriteria();
            c2.MatchPosition = 1;
            c2.MatchValue = "D";
            pattern.SelectedLine = first;
            var ext = pattern.AddField();
            ext.FieldName = "Extension";
            ext.FieldStartPosition = 3;
            ext.DataLength = 4;
            pattern.SelectedLine = second;
            var number = pattern.AddField();
            number.FieldName = "Dialled_Number";
            number.FieldStartPosition = 3;
            number.DataLength = 10;
            return source;
        }

        /// <summary>
        /// Wraps each text as a raw record with a new GUID and a 1-based sequence number, so
        /// Lines("a", "b") numbers them 1 and 2.
        /// </summary>
        private static List<MatchDataItemViewModel> Lines(params string[] text)
        {
            return text.Select((t, i) => new MatchDataItemViewModel { Data = new RawRecord { GUID = Guid.NewGuid(), RecordSequenceNumber = i + 1, CollectedData = t } }).ToList();
        }

        [Fact]
        public void AMatchingRecordIsParsedIntoARowOfThePatternsTable()
        {
            var source = CallSource();

            // The third line starts another call record, so only the first two lines should be
            // taken.
            var process = MatchProcessViewModel.TryMatch(source, Lines(Header, Dialled, "C 4712 20260114"));

            Assert.Equal(MatchResult.Match, process.MatchResult);
            Assert.Equal(2, process.Data.DataList.Count);
            var table = source.PatternList[0].MatchDataTable;
            Assert.Equal("CallRecord", table.TableName);
            Assert.Equal("4711", table.Rows[0]["Extension"]);
            Assert.Equal("0123456789", table.Rows[0]["Dialled_Number"]);
            // Besides the pattern's fields, each row carries a GUID column.
            Assert.IsType<Guid>(table.Rows[0]["GUID"]);
        }

        [Fact]
        public void ALineFailingACriteriaIsNoMatchAndOnlyThatLineIsTaken()
        {
            // 'X 4711' fails the first line's test for 'C ' at position 1.
            var process = MatchProcessViewModel.TryMatch(CallSource(), Lines("X 4711", Dialled));

            Assert.Equal(MatchResult.NoMatch, process.MatchResult);
            // Only the failing line counts as taken, not the whole two-line span.
            Assert.Single(process.Data.DataList);
        }

        [Fact]
        public void TooFewLinesForTheRecordNeedMoreData()
        {
            // One line cannot fill a two-line pattern, so the result asks for more data instead of
            // reporting no match.
            Assert.Equal(MatchResult.NeedMoreData, MatchProcessViewModel.TryMatch(CallSource(), Lines(Header)).MatchResult);
        }

        [Fact]
        public void AnUnknownSearchTypeIsAnError()
        {
            var source = CallSource();
            // The search type is not a known one; TryMatch still returns and reports the problem
            // through MatchResult.Error and process.Error.
            source.PatternList[0].LineList[0].CriteriaList[0].MatchSearchType = "Sounds Like";

            var process = MatchProcessViewModel.TryMatch(source, Lines(Header, Dialled));

            Assert.Equal(MatchResult.Error, process.MatchResult);
            Assert.IsType<ApplicationException>(process.Error);
        }

        [Fact]
        public void ContainsWithoutPositionSearchesTheWholeLineAndEqualsWithoutPositionTheExactLine()
        {
            var line = new MatchSourceViewModel();
            line.AddPattern();
            // MatchPosition is left unset here, so Contains scans the whole line and Equals
            // compares the whole line.
            var criteria = line.SelectedPattern.AddLine().AddCriteria();
            criteria.MatchValue = "4711";

            criteria.MatchSearchType = MatchCriteriaViewModel.SearchContains;
            Assert.True(criteria.IsMatch(Header));
            criteria.MatchSearchType = MatchCriteriaViewModel.SearchEquals;
            // Equals needs the entire line, so '4711' alone fails against the header.
            Assert.False(criteria.IsMatch(Header));
            criteria.MatchValue = Header;
            Assert.True(criteria.IsMatch(Header));
        }

        [Fact]
        public void ACharacterCodeValueIsComparedAsTheCharactersItNames()
        {
            var source = new MatchSourceViewModel();
            source.AddPattern();
            var criteria = source.SelectedPattern.AddLine().AddCriteria();
            criteria.MatchPosition = 2;
            criteria.ValueTranslationType = (byte)TranslationType.ASCII_Hex_Code;
            // Hex codes 09 and 41 name a tab and 'A', which must appear from position 2 on.
            criteria.MatchValue = "09 41";

            Assert.True(criteria.IsMatch("x\tA"));
            criteria.ValueTranslationType = (byte)TranslationType.ASCII_Decimal_Code;
            // Decimal 9 and 65 name the same two characters.
            criteria.MatchValue = "9 65";
            Assert.True(criteria.IsMatch("x\tA"));
            // The same characters in the wrong order fail.
            Assert.False(criteria.IsMatch("xA\t"));
        }

        [Fact]
        public void DeletedCriteriaAreSkipped()
        {
            var source = CallSource();
            // With its only criteria deleted, the first line has nothing left to test, so 'X 4711'
            // passes.
            source.PatternList[0].LineList[0].CriteriaList[0].IsDeleted = true;

            Assert.Equal(MatchResult.Match, MatchProcessViewModel.TryMatch(source, Lines("X 4711", Dialled)).MatchResult);
        }

        [Fact]
        public void AnEmptyFieldTakesItsDefaultAndASecondFieldOnTheSameColumnIsCombined()
        {
            var source = CallSource();
            var pattern = source.PatternList[0];
            // Position 40 lies past the 15-character header, so the field reads nothing and takes
            // its default.
            pattern.FieldList[0].FieldStartPosition = 40;
            pattern.FieldList[0].FieldDefaultValue = "0000";
            pattern.SelectedLine = pattern.LineList[0];
            var date = pattern.AddField();
            // Same column name as the dialled-number field: the combine option appends this value
            // to the earlier one after '@'.
            date.FieldName = "Dialled_Number";
            date.FieldStartPosition = 8;
            date.DataLength = 8;
            date.FieldCombineOption = "@";

            MatchProcessViewModel.TryMatch(source, Lines(Header, Dialled));

            var row = pattern.MatchDataTable.Rows[0];
            Assert.Equal("0000", row["Extension"]);
            Assert.Equal("0123456789@20260114", row["Dialled_Number"]);
        }

        [Fact]
        public void TransferTakesTheSelectedTextAsPositionAndValue()
        {
            var source = CallSource();
            var raw = Lines(Header)[0];
            raw.SelectedText = "4711";
            // SelectionStart is 0-based: 2 points at '4', which becomes MatchPosition 3.
            raw.SelectionStart = 2;
            raw.SelectionLength = 4;
            source.RawSelection = raw;
            var criteria = source.PatternList[0].LineList[0].CriteriaList[0];
            // The value is written in the criteria's translation type: '4', '7', '1', '1' as the
            // decimal codes 52 55 49 49.
            criteria.ValueTranslationType = (byte)TranslationType.ASCII_Decimal_Code;

            source.TransferRawDataProperties(criteria);

            Assert.Equal(3, criteria.MatchPosition);
            Assert.Equal("52 55 49 49", criteria.MatchValue);
        }

        [Fact]
        public void SetupStepsThroughTheBufferListingUnmatchedLines()
        {
            var setup = new MatchSetupViewModel { MatchSource = CallSource() };
            setup.DataBuffer.DataList = Lines("noise", Header, Dialled, Header);
            // Stepping starts at the 'noise' line.
            setup.LineNumber = 1;

            // Going by the assertions below, one step passes over 'noise' and the next takes the
            // Header/Dialled pair, leaving LineNumber at 4.
            Assert.True(setup.MoveNext());
            Assert.True(setup.MoveNext());
            Assert.Equal(4, setup.LineNumber);
            // The last Header has no Dialled line after it, so a further step fails.
            Assert.False(setup.MoveNext());

            Assert.Equal(new[] { "noise" }, setup.UnmatchedData.DataList.Select(d => d.Text));
            var row = setup.MatchSource.PatternList[0].MatchDataTable.Rows[0];
            setup.MoveToHistory(row);
            Assert.Equal(2, setup.LineNumber);
        }
    }
}
