/*
 * Names the fields of a custom report file-info entry, each defined once in Field and gathered in
 * declaration order in Fields. Entries link to a report through DynamicBillingCustomReportMainGUID
 * and are placed by Position.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCustomReportFileInfo
    {
        public const string TableName = "DynamicBillingCustomReportFileInfo";

        /// <summary>
        /// Eight entries from GUID to Prompt_Heading, in the same order as the Field declarations.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.DynamicBillingCustomReportMainGUID, 
            Field.Position, 
            Field.Data_Source, 
            Field.Data_Mask, 
            Field.Text, 
            Field.Prompt_User_For_Value, 
            Field.Prompt_Heading
        };

        public static class Field
        {
			public const string GUID = "GUID";
			/// <summary>
			/// The same text as DynamicBillingCustomReportSection's field of this name, so
			/// file-info entries and sections point at a report in the same way.
			/// </summary>
			public const string DynamicBillingCustomReportMainGUID = "DynamicBillingCustomReportMainGUID";
			public const string Position = "Position";
			public const string Data_Source = "Data_Source";
			public const string Data_Mask = "Data_Mask";
			public const string Text = "Text";
			public const string Prompt_User_For_Value = "Prompt_User_For_Value";
			public const string Prompt_Heading = "Prompt_Heading";
        }
    }
}
