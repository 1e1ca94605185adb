/*
 * Names the fields of one custom report element, each held once as a Field constant and listed in
 * Fields in declaration order. The element points to its section through
 * DynamicBillingCustomReportSectionGUID, and Position gives its place.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCustomReportElement
    {
        public const string TableName = "DynamicBillingCustomReportElement";

        /// <summary>
        /// Ten entries, GUID first and Suffix_Text last, all taken from the Field constants.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.DynamicBillingCustomReportSectionGUID, 
            Field.Position, 
            Field.Element_Heading, 
            Field.Prefix_Text, 
            Field.Element_Data_Source, 
            Field.Element_Data_Mask, 
            Field.Replacement_Text_If_Empty, 
            Field.Prompt_User_for_Value, 
            Field.Suffix_Text 
        };

        public static class Field
        {
			public const string GUID = "GUID";
			/// <summary>
			/// Holds the same text as the GUID field name used by
			/// DynamicBillingCustomReportSection, which is what ties an element to its section.
			/// </summary>
			public const string DynamicBillingCustomReportSectionGUID = "DynamicBillingCustomReportSectionGUID";
			public const string Position = "Position";
			public const string Element_Heading = "Element_Heading";
			public const string Prefix_Text = "Prefix_Text";
			public const string Element_Data_Source = "Element_Data_Source";
			public const string Element_Data_Mask = "Element_Data_Mask";
			public const string Replacement_Text_If_Empty = "Replacement_Text_If_Empty";
			/// <summary>
			/// Uses a lowercase "for", while DynamicBillingCustomReportFileInfo spells its field
			/// Prompt_User_For_Value. As exact strings the two are not equal.
			/// </summary>
			public const string Prompt_User_for_Value = "Prompt_User_for_Value";
			public const string Suffix_Text = "Suffix_Text";
        }
    }
}
