/*
 * Provides the CrossConnectSetView name and five field names as constants, listed together in
 * Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossConnectSetView
    {
        public const string TableName = "CrossConnectSetView";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.PortGUID
            ,Field.AssignmentGUID
            ,Field.SetMainGUID
            ,Field.SetMainPortGUID
        };
        public static class Field
        {
            /// <summary>
            /// PortGUID and SetMainPortGUID are separate strings with separate constants, and
            /// AssignmentGUID has the same spelling as the constant of that name in CrossConnect.
            /// </summary>
            public const string GUID = "GUID";
            public const string PortGUID = "PortGUID";
            public const string AssignmentGUID = "AssignmentGUID";
            public const string SetMainGUID = "SetMainGUID";
            public const string SetMainPortGUID = "SetMainPortGUID";
        }
        
    }
}
