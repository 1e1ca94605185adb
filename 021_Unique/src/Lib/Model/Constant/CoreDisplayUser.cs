/*
 * Holds the CoreDisplayUser name and five field-name constants, with Fields listing them in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreDisplayUser
    {
        public const string TableName = "CoreDisplayUser";

        /// <summary>
        /// This list matches CoreDisplayFieldPositionUser, except that Visible stands where that
        /// class has Display_Position.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.UserGUID
            ,Field.DisplayGUID
            ,Field.Standard_Field_Name
            ,Field.Visible
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string DisplayGUID = "DisplayGUID";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Visible = "Visible";
        }
        
    }
}
