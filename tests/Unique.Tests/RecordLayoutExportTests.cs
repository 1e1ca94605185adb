/*
 * Checks what PackagedLayout.CreateStorage and ReportLibrary.AddToStorage put into one storage.
 * First comes the layout packaged for the Site record type, then a record-activity report that one
 * of its panes shows. The asserts read the primary rows in the order they were added, and the
 * association rows that place each one.
 */
using System.Linq;
using Unique.Meta.Def;
using Unique.Meta.Record;
using Unique.Meta.Report;
using Unique.Meta.SystemLibrary;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// A record layout exported to a file (019 RecordLayoutManager): the layout's own storage, into
    /// which the reports of its panes are added.
    /// </summary>
    public class RecordLayoutExportTests
    {
        [Fact]
        public void ThePaneReportsTravelBesideTheLayoutUnderTheLayoutModuleOfTheRecordType()
        {
            var layout = new Layout { Key = "SiteOverview", Caption = "Site overview" };
            // The pane refers to the report by MetadataKey, the same key the report below carries.
            layout.Panes = new System.Collections.ObjectModel.ObservableCollection<Pane> { new Pane { MetadataKey = "Report_Buildings", Caption = "Buildings" } };
            PackagedLayout packaged = PackagedLayout.NewFromMain(layout, "Site");
            var report = new FullReportConfig
            {
                Standard = new Report { Key = "Report_Buildings", Caption = "Buildings" },
                Custom = new CustomConfig(),
                ReportType = SystemMetadataCategory.RecordActivity,
                MenuKey = packaged.RecordTypeKey
            };

            var storage = packaged.CreateStorage();
            ReportLibrary.AddToStorage(report, storage);

            Assert.Equal(new[] { "SiteOverview", "Report_Buildings" }, storage.PrimaryList.Select(row => row.MetadataKey));
            // The empty CustomConfig is still stored as non-empty JSON.
            Assert.False(string.IsNullOrEmpty(storage.PrimaryList[1].JSONCustom));
            var reportLink = storage.AssociationList.Single(link => link.ChildKey == "Report_Buildings");
            // The report sits under the layout module of the record type, keyed Site, while the
            // layout itself sits under the DbSchema category.
            Assert.Equal((byte)SystemMetadataCategory.LayoutModule, reportLink.ParentCategory);
            Assert.Equal("Site", reportLink.ParentKey);
            var layoutLink = storage.AssociationList.Single(link => link.ChildKey == "SiteOverview");
            Assert.Equal((byte)SystemMetadataCategory.DbSchema, layoutLink.ParentCategory);
        }
    }
}
