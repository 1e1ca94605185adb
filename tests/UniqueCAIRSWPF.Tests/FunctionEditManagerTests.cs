/*
 * Checks that FunctionEditManager offers functions suited to the field and changes the offer after
 * each one is added. A DateTime field is offered Year but not Upper Case; once Year is added,
 * Round is offered and Year no longer is. FunctionSet then describes the chain, and Apply wraps
 * the given column expression in YEAR(...).
 */
using System.Linq;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Meta.DBSchema;
using Unique.Meta.Report.ViewModel;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class FunctionEditManagerTests
    {
        [Fact]
        public void EachAddedFunctionDecidesWhichFunctionsAreOfferedNext()
        {
            var manager = new FunctionEditManager { Field = new AvailableField(null, new FieldDefinition { Name = "Install_Date", DataType = "DateTime" }) };
            var offered = manager.Recommendations.Select(r => r.Name).ToList();
            Assert.Contains("Year", offered);
            Assert.DoesNotContain("Upper Case", offered);

            manager.Recommendations.First(r => r.Name == "Year").AddFunctionCommand.Execute(null);

            offered = manager.Recommendations.Select(r => r.Name).ToList();
            Assert.Contains("Round", offered);
            Assert.DoesNotContain("Year", offered);
            Assert.Equal("Year", manager.FunctionSet.FunctionDescription);
            Assert.Equal("YEAR(T0.[Install_Date])", manager.FunctionSet.Apply("T0.[Install_Date]"));
        }
    }
}
