/*
 * Checks two client helpers. LoadClient.LoadSystemSettings reads name/value rows from a
 * Maintenance.GetAllSystemSettings answer, and Dropdown converts week names and days of the month
 * to and from text. AnswerWithSettings builds that answer in the form the loader reads: a DataSet
 * under "DataSet" and a revision under "ServerRevision".
 */
using System.Data;
using Unique.Framework.Scheduling.Model;
using Unique.Framework.SystemSetting;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    public class ServicesSystemSettingTests
    {
        /// <summary>
        /// Arguments alternate name and value, so ("A", "1", "B", "2") gives two rows.
        /// </summary>
        private static ModelState AnswerWithSettings(params string[] nameValuePairs)
        {
            var table = new DataTable("SystemSettings");
            table.Columns.Add("Setting_Name", typeof(string));
            table.Columns.Add("Setting_Value", typeof(string));
            for (int i = 0; i < nameValuePairs.Length; i += 2)
            {
                table.Rows.Add(nameValuePairs[i], nameValuePairs[i + 1]);
            }
            var ds = new DataSet();
            ds.Tables.Add(table);
            var answer = new ModelState("Maintenance.GetAllSystemSettings");
            answer.HashTable["DataSet"] = ds;
            answer.HashTable["ServerRevision"] = 1;
            return answer;
        }

        [Fact]
        public void ClientSettingsAreReadFromTheSettingsAnswer()
        {
            var settings = LoadClient.LoadSystemSettings(AnswerWithSettings("Enable SOLR Search", "True", "Current_Currency_Symbol", "EUR"));

            // The lookup ignores case: "Enable SOLR Search" is found as "enable solr search".
            Assert.True(settings.GetBool("enable solr search", false));
            Assert.Equal("EUR", settings.GetString("Current_Currency_Symbol", "$"));
            Assert.Equal(1, settings.ServerRevision);
        }

        [Fact]
        public void MissingEmptyOrUnreadableSettingsGiveTheDefault()
        {
            // An empty value and a non-numeric "wide" both fall back to the default passed in, as
            // does a name that has no row.
            var settings = LoadClient.LoadSystemSettings(AnswerWithSettings("Use Funded Program", "", "PDF Portrait Width", "wide"));

            Assert.True(settings.GetBool("Use Funded Program", true));
            Assert.Equal(100, settings.GetInt("PDF Portrait Width", 100));
            Assert.Equal("$", settings.GetString("No Such Setting", "$"));
        }
    }

    public class ServicesScheduleTextTests
    {
        [Fact]
        public void ShortWeekNamesTranslateBackToWeeks()
        {
            // Formatting a week and translating the text back gives the same week, and "every"
            // reads as Every_Week.
            Assert.Equal(WeekOfMonthToRun.Second_Week, Dropdown.TranslateWeekName(Dropdown.FormatWeekName(WeekOfMonthToRun.Second_Week)));
            Assert.Equal(WeekOfMonthToRun.Every_Week, Dropdown.TranslateWeekName("every"));
        }

        [Fact]
        public void DayOfMonthIsKeptWithinTheMonth()
        {
            // Days are clamped to 1–31: 45 formats as "31", and "0" reads as 1.
            Assert.Equal("31", Dropdown.FormatDayOfMonth(45));
            Assert.Equal(1, Dropdown.TranslateDayOfMonth("0"));
        }
    }
}
