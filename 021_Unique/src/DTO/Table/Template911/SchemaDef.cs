/*
 * Holds the Interface911 table name and its 25 column names as compile-time constants, which
 * SchemaName reads to build bare or qualified identifiers. Because they are const, their values
 * are copied into each compiled caller, so a changed name takes effect there only after that
 * caller is rebuilt.
 */
namespace Unique.DTO.Table.Template911
{
  public class SchemaDef
  {
    /// <summary>
    /// SchemaName.TableOrViewName returns this value, and it becomes the prefix of every qualified
    /// column name, as in "Interface911.GUID".
    /// </summary>
    public const string TableOrViewName = "Interface911";

    public const string FdGUID = "GUID";

    public const string FdTemplateName = "Template_Name";

    public const string FdFormat911 = "Format_911";

    public const string FdPath = "Path";

    public const string FdFileName = "File_Name";

    public const string FdExtensionLength = "Extension_Length";

    public const string FdLastDateTime = "Last_Date_Time";

    public const string FdNENAFormat = "NENA_Format";

    public const string FdEmailAddress = "Email_Address";

    public const string FdInitializeorChange = "Initialize_or_Change";

    public const string FdCompanyName = "Company_Name";

    public const string FdState = "State";

    public const string FdExtractDate = "Extract_Date";

    public const string FdCountryID = "Country_ID";

    public const string FdCycleCounter = "Cycle_Counter";

    public const string FdModifyTermination = "Modify_Termination";

    public const string FdNoHeaderFooter = "No_Header_Footer";

    public const string FdIncludeAllNumber = "Include_All_Number";

    public const string FdRunOnSchedule = "Run_On_Schedule";

    public const string FdRemoveCounterInFileName = "Remove_Counter_In_File_Name";

    public const string FdRemoveXXPortsfromConfiguredSets = "Remove_XX_Ports_from_Configured_Sets";

    public const string FdInputDataSource = "Input_Data_Source";

    public const string FdRemoveQuotesOnOutput = "Remove_Quotes_On_Output";

    public const string FdStandardRecordsOnly = "Standard_Records_Only";

    public const string FdAPITemplate = "API_Template";
  }
}
