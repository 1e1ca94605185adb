/*
 * Holds the name of the Vendor_Media_Import_Templates table and its twenty-four column names as
 * strings. The Fields array and the nested Field class list the same names in the same order, so a
 * column change has to be made in both. Unlike most classes here, the table name string is not the
 * class name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplate
    {
        /// <summary>
        /// The table string uses underscores and a plural, so searching the code by the class name
        /// does not find it.
        /// </summary>
        public const string TableName = "Vendor_Media_Import_Templates";

        /// <summary>
        /// GUID is at index 0, and Close_Auto_Generated_Orders_and_Troubles is last, at index 23.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorGUID",
        "Template_Name",
        "Import_Type",
        "Media_Type",
        "DelimiterGUID",
        "Fixed_Width_String",
        "Cell_Phone_Import",
        "Convert_Cost_From_System_Currency_To_Foreign_Currency",
        "DefaultCallTypeGUID",
        "Model_File_Name",
        "Sheet_Number",
        "File_Has_Header",
        "File_Header_String",
        "File_Name_Extension",
        "File_Column_Count",
        "Extra_Columns",
        "Disabled",
        "Preview_Row_Count",
        "DefaultBillableCostTypeGUID",
        "Create_Item_Type_If_Missing",
        "DefaultSiteGUID",
        "DefaultWorkFlowGUID",
        "Close_Auto_Generated_Orders_and_Troubles"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorGUID = "VendorGUID";
            public const string Template_Name = "Template_Name";
            public const string Import_Type = "Import_Type";
            public const string Media_Type = "Media_Type";
            public const string DelimiterGUID = "DelimiterGUID";
            public const string Fixed_Width_String = "Fixed_Width_String";
            public const string Cell_Phone_Import = "Cell_Phone_Import";
            public const string Convert_Cost_From_System_Currency_To_Foreign_Currency = "Convert_Cost_From_System_Currency_To_Foreign_Currency";
            /// <summary>
            /// There are four Default-prefixed GUID columns: DefaultCallTypeGUID here and, further
            /// down, DefaultBillableCostTypeGUID, DefaultSiteGUID and DefaultWorkFlowGUID.
            /// </summary>
            public const string DefaultCallTypeGUID = "DefaultCallTypeGUID";
            public const string Model_File_Name = "Model_File_Name";
            public const string Sheet_Number = "Sheet_Number";
            /// <summary>
            /// File_Has_Header, File_Header_String, File_Name_Extension and File_Column_Count form
            /// the run of File_-prefixed columns, followed by Extra_Columns.
            /// </summary>
            public const string File_Has_Header = "File_Has_Header";
            public const string File_Header_String = "File_Header_String";
            public const string File_Name_Extension = "File_Name_Extension";
            public const string File_Column_Count = "File_Column_Count";
            public const string Extra_Columns = "Extra_Columns";
            /// <summary>
            /// Disabled also appears as a column of VendorMediaImportProjectGroupList.
            /// </summary>
            public const string Disabled = "Disabled";
            public const string Preview_Row_Count = "Preview_Row_Count";
            public const string DefaultBillableCostTypeGUID = "DefaultBillableCostTypeGUID";
            public const string Create_Item_Type_If_Missing = "Create_Item_Type_If_Missing";
            public const string DefaultSiteGUID = "DefaultSiteGUID";
            public const string DefaultWorkFlowGUID = "DefaultWorkFlowGUID";
            public const string Close_Auto_Generated_Orders_and_Troubles = "Close_Auto_Generated_Orders_and_Troubles";
        }
    }
}
