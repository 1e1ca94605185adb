/*
 * Checks that BulkImportViewModel.MergeReportFieldList keeps the existing ImportField object when
 * a column of the same name reappears, matching Name against NAME regardless of case, and replaces
 * a column that has gone. It also checks that AddNewMaskAssoc creates
 * BulkImportSourceMaskViewModel entries, and that RemoveMatchingMaskAssoc with a null report field
 * removes the entry using the given system field.
 */
using System.Collections.Generic;
using Unique.CAIRS.WPF.Areas.BulkImport;
using Unique.Model;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class BulkImportTemplateTests
    {
        [Fact]
        public void ReadingTheSheetAgainKeepsTheMappingsOfColumnsThatStayed()
        {
            var template = new BulkImportViewModel();
            template.MergeReportFieldList(new List<ImportField> { new ImportField(), new ImportField("Name", 0), new ImportField("Phone", 1) });
            ImportField name = template.ReportFieldList[1], phone = template.ReportFieldList[2];
            var lastName = new SystemField("Last_Name", "Last Name");
            template.AssociationList.Add(new BulkImportAssociationViewModel { ReportField = name, SystemField = lastName });
            template.AddNewMaskAssoc(phone, null);
            template.AddNewMaskAssoc(name, lastName);

            // The first ImportField in each list has no name or index. Phone's column is replaced
            // by Email, yet the mask entry made for phone stays.
            template.MergeReportFieldList(new List<ImportField> { new ImportField(), new ImportField("NAME", 0), new ImportField("Email", 1) });

            Assert.Same(name, template.ReportFieldList[1]);
            Assert.NotSame(phone, template.ReportFieldList[2]);
            Assert.IsType<BulkImportSourceMaskViewModel>(template.MaskAssociationList[0]);
            template.RemoveMatchingMaskAssoc(null, lastName);
            Assert.Equal(new[] { phone }, new[] { template.MaskAssociationList[0].ReportField });
            Assert.Single(template.MaskAssociationList);
        }
    }
}
