/*
 * Names the Interface911CSVLastGenerated source and its 24 columns: four identifying columns
 * followed by twenty numbered CSV columns. Fields lists them in column order and Field repeats
 * each one as a constant. Code can therefore either loop over Fields or address a single column by
 * name.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class Interface911CSVLastGenerated
            {
                /// <summary>
                /// The order fixes the indexes: GUID is 0, Function_Code is 3, and CSV_01 through
                /// CSV_20 are 4 through 23. So CSV_n sits at index n + 3; for example, CSV_12 is
                /// Fields[15].
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Interface911GUID", "DirectoryLineGUID", "Function_Code", "CSV_01", "CSV_02", "CSV_03", "CSV_04", "CSV_05", "CSV_06", "CSV_07", "CSV_08", "CSV_09", "CSV_10", "CSV_11", "CSV_12", "CSV_13", "CSV_14", "CSV_15", "CSV_16", "CSV_17", "CSV_18", "CSV_19", "CSV_20"
                            };
                public const string TableName = "Interface911CSVLastGenerated";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Interface911GUID = "Interface911GUID";
                    public const string DirectoryLineGUID = "DirectoryLineGUID";
                    public const string Function_Code = "Function_Code";
                    /// <summary>
                    /// The numbers are zero-padded to two digits, so CSV_01 to CSV_20 sort in
                    /// column order when compared as plain strings.
                    /// </summary>
                    public const string CSV_01 = "CSV_01";
                    public const string CSV_02 = "CSV_02";
                    public const string CSV_03 = "CSV_03";
                    public const string CSV_04 = "CSV_04";
                    public const string CSV_05 = "CSV_05";
                    public const string CSV_06 = "CSV_06";
                    public const string CSV_07 = "CSV_07";
                    public const string CSV_08 = "CSV_08";
                    public const string CSV_09 = "CSV_09";
                    public const string CSV_10 = "CSV_10";
                    public const string CSV_11 = "CSV_11";
                    public const string CSV_12 = "CSV_12";
                    public const string CSV_13 = "CSV_13";
                    public const string CSV_14 = "CSV_14";
                    public const string CSV_15 = "CSV_15";
                    public const string CSV_16 = "CSV_16";
                    public const string CSV_17 = "CSV_17";
                    public const string CSV_18 = "CSV_18";
                    public const string CSV_19 = "CSV_19";
                    public const string CSV_20 = "CSV_20";

                }
            }
        }
    }
}
