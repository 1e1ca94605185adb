/*
 * Unit tests that need no database. They check the change state of a DTOStateWrapper with history
 * tracking, and how a Snare QuerySet expands its field-list token into the field expressions and
 * their aliases.
 */
using System;
using Unique.DTO.Model;
using Unique.Framework.Security.Model;
using Unique.Snare.Navigation.Model.Query;
using Xunit;
using RecordReference = Unique.DTO.Table.SystemRecordReference.DTOBasic;

namespace Unique.Tests
{
    public class DataChangeTrackerTests
    {
        [Fact]
        public void AnUnchangedTrackedRecordLogsNothing()
        {
            var wrapper = new DTOStateWrapper<RecordReference>(new RecordReference { GUID = Guid.NewGuid(), SchemaKey = "Site" }, p_trackHistory: true);

            Assert.False(wrapper.HasAnyChanges);
            // With no edits the wrapper has nothing to log, so LogChanges returns null even when
            // alwaysSaveIfNoHistory is true.
            Assert.Null(DataChangeTrackerForMetaFramework.LogChanges(new UserPrivileges(), wrapper, null, alwaysSaveIfNoHistory: true));
        }

        [Fact]
        public void AnEditAfterWrappingIsAChange()
        {
            var wrapper = new DTOStateWrapper<RecordReference>(new RecordReference { GUID = Guid.NewGuid(), SchemaKey = "Site" }, p_trackHistory: true);
            wrapper.DTO.SchemaKey = "Building";

            Assert.True(wrapper.HasAnyChanges);
            // A single changed property is enough for the row state to be Modified.
            Assert.Equal(System.Data.DataRowState.Modified, wrapper.GetRowState());
        }
    }

    public class SnareQuerySetTests
    {
        [Fact]
        public void TheFieldListTokenBecomesTheFieldsWithTheirAliases()
        {
            var query = new QuerySet();
            // The Keys.SingleFieldName placeholder in the expression is replaced by the field
            // name, giving "SUM(Amt)", which then gets the alias "Total".
            query.Fields.Add(new QueryField("Amt", "Total", "SUM(" + Keys.SingleFieldName + ")"));
            query.Fields.Add(new QueryField("SiteGUID", "Site"));
            // The QueryText setter expands Keys.FieldList at once, so the getter returns the
            // expanded text.
            query.QueryText = "SELECT " + Keys.FieldList + " FROM Charge";

            // The fields are joined with ", " plus a CRLF line break, in the order they were
            // added.
            Assert.Equal("SELECT SUM(Amt) AS Total, \r\nSiteGUID AS Site FROM Charge", query.QueryText);
        }

        [Fact]
        public void TheTokenWithNoFieldsIsRefused()
        {
            // The setter throws when the text holds the token but no fields are defined to replace
            // it.
            Assert.Throws<ApplicationException>(() => new QuerySet { QueryText = "SELECT " + Keys.FieldList });
        }
    }
}
