/*
 * Holds the vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme name and its five column names as an array
 * and as Field constants, in the same order. The table string repeats the class name exactly.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme
    {
        public const string TableName = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme";

        public static readonly string[] Fields = new string[] { 
        "TerminalGUID",
        "FrameGUID",
        "Row_Number",
        "Block_Number",
        "Pin_Number"
        };

        public static class Field
        {
            public const string TerminalGUID = "TerminalGUID";
            public const string FrameGUID = "FrameGUID";
            public const string Row_Number = "Row_Number";
            public const string Block_Number = "Block_Number";
            public const string Pin_Number = "Pin_Number";
        }
    }
}
