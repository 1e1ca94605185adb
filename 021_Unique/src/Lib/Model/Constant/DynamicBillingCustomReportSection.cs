/*
 * Names the fields of a custom report section, defined once in Field and listed in declaration
 * order in Fields. A section links to its report through DynamicBillingCustomReportMainGUID and is
 * placed by Position.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCustomReportSection
    {
        public const string TableName = "DynamicBillingCustomReportSection";

        /// <summary>
        /// Seven entries from GUID to Section_Style, all read from the Field constants.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.DynamicBillingCustomReportMainGUID, 
            Field.Position, 
            Field.Header_Text, 
            Field.Section_Data_Source, 
            Field.Blank_Lines_After_Data,
            Field.Section_Style
        };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string DynamicBillingCustomReportMainGUID = "DynamicBillingCustomReportMainGUID";
			public const string Position = "Position";
			public const string Header_Text = "Header_Text";
			public const string Section_Data_Source = "Section_Data_Source";
			public const string Blank_Lines_After_Data = "Blank_Lines_After_Data";
            /// <summary>
            /// Last in both Field and Fields, so Fields keeps the declaration order.
            /// </summary>
            public const string Section_Style = "Section_Style";
        }
    }
}
