// DTO file for table Template911
namespace Unique.DTO.Table.Template911
{
    using Unique.Utilities.DTO.Reflection;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// The namespace and folder say Template911, but both table attributes map this class to
    /// Interface911, so queries built from it read and write that table.
    /// </summary>
    [Serializable]
    [TableOrView("Interface911")]
    [TableName("Interface911")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID is the primary key for both mappers: the reflection helpers read the bare
        /// PrimaryKey attribute here, and NPoco reads the class-level PrimaryKey("GUID").
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}

        /// <summary>
        /// Property names drop the underscores of their columns, so TemplateName maps to
        /// "Template_Name". Renaming a property keeps the mapping as long as both Column attributes
        /// keep the column text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
        [Unique.Lib.NPoco.Column("Template_Name")]
        public string TemplateName {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Format_911")]
        [Unique.Lib.NPoco.Column("Format_911")]
        public byte Format911 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Path")]
        [Unique.Lib.NPoco.Column("Path")]
        public string Path {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
        [Unique.Lib.NPoco.Column("File_Name")]
        public string FileName {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Extension_Length")]
        [Unique.Lib.NPoco.Column("Extension_Length")]
        public byte ExtensionLength {get;set;}

        /// <summary>
        /// Nullable properties such as LastDateTime start as null on a new instance and can carry
        /// NULL to and from the table.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Date_Time")]
        [Unique.Lib.NPoco.Column("Last_Date_Time")]
        public DateTime? LastDateTime {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("NENA_Format")]
        [Unique.Lib.NPoco.Column("NENA_Format")]
        public byte? NENAFormat {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
        public string EmailAddress {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Initialize_or_Change")]
        [Unique.Lib.NPoco.Column("Initialize_or_Change")]
        public byte? InitializeorChange {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Company_Name")]
        [Unique.Lib.NPoco.Column("Company_Name")]
        public string CompanyName {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("State")]
        [Unique.Lib.NPoco.Column("State")]
        public string State {get;set;}

        /// <summary>
        /// ExtractDate is kept as a string, not a DateTime, so this class does no date parsing or
        /// validation.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Extract_Date")]
        [Unique.Lib.NPoco.Column("Extract_Date")]
        public string ExtractDate {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Country_ID")]
        [Unique.Lib.NPoco.Column("Country_ID")]
        public string CountryID {get;set;}

        /// <summary>
        /// CycleCounter is an int?, the only 32-bit number here. Format911, ExtensionLength,
        /// NENAFormat, InitializeorChange and InputDataSource are bytes, limited to 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Counter")]
        [Unique.Lib.NPoco.Column("Cycle_Counter")]
        public int? CycleCounter {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Modify_Termination")]
        [Unique.Lib.NPoco.Column("Modify_Termination")]
        public bool? ModifyTermination {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("No_Header_Footer")]
        [Unique.Lib.NPoco.Column("No_Header_Footer")]
        public bool? NoHeaderFooter {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Include_All_Number")]
        [Unique.Lib.NPoco.Column("Include_All_Number")]
        public bool? IncludeAllNumber {get;set;}

        /// <summary>
        /// RunOnSchedule is the only non-nullable bool among the flags, so a new instance starts at
        /// false rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Run_On_Schedule")]
        [Unique.Lib.NPoco.Column("Run_On_Schedule")]
        public bool RunOnSchedule {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Remove_Counter_In_File_Name")]
        [Unique.Lib.NPoco.Column("Remove_Counter_In_File_Name")]
        public bool? RemoveCounterInFileName {get;set;}

        /// <summary>
        /// The column name keeps the capital XX and the lowercase "from"; the property mirrors that
        /// spelling without the underscores.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Remove_XX_Ports_from_Configured_Sets")]
        [Unique.Lib.NPoco.Column("Remove_XX_Ports_from_Configured_Sets")]
        public bool? RemoveXXPortsfromConfiguredSets {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Input_Data_Source")]
        [Unique.Lib.NPoco.Column("Input_Data_Source")]
        public byte? InputDataSource {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Remove_Quotes_On_Output")]
        [Unique.Lib.NPoco.Column("Remove_Quotes_On_Output")]
        public bool? RemoveQuotesOnOutput {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Standard_Records_Only")]
        [Unique.Lib.NPoco.Column("Standard_Records_Only")]
        public bool? StandardRecordsOnly {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("API_Template")]
        [Unique.Lib.NPoco.Column("API_Template")]
        public bool? APITemplate {get;set;}

        /// <summary>
        /// Shallow copy. Every field is a value type, a nullable value type or an immutable string,
        /// so the copy can be edited without affecting the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
