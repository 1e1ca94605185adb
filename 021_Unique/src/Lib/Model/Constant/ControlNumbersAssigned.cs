/*
 * Provides the ControlNumbersAssigned name and five field names, and Fields repeats all five in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ControlNumbersAssigned
    {
        public const string TableName = "ControlNumbersAssigned";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.TTMainGUID
            ,Field.Control_Number_Guid
            ,Field.TCOGuid
            ,Field.OrgGUID
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string TTMainGUID = "TTMainGUID";
            /// <summary>
            /// Control_Number_Guid and TCOGuid end in Guid while the other entries end in GUID, and
            /// each string keeps that exact casing.
            /// </summary>
            public const string Control_Number_Guid = "Control_Number_Guid";
            public const string TCOGuid = "TCOGuid";
            public const string OrgGUID = "OrgGUID";
        }
        
    }
}
