/*
 * Defines the CoreDisplayFieldPositionUser name and five field-name constants, and exposes them
 * together through Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreDisplayFieldPositionUser
    {
        public const string TableName = "CoreDisplayFieldPositionUser";

        /// <summary>
        /// Fields holds the same values as the Field constants, so code that iterates it sees GUID
        /// first and Display_Position last.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.UserGUID
            ,Field.DisplayGUID
            ,Field.Standard_Field_Name
            ,Field.Display_Position
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string DisplayGUID = "DisplayGUID";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Display_Position = "Display_Position";
        }
        
    }
}
