/*
 * Defines the CoreDisplaySystem name and four field names, which Fields repeats in declaration
 * order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreDisplaySystem
    {
        public const string TableName = "CoreDisplaySystem";

        /// <summary>
        /// These four entries are a subset of those in CoreDisplayUser, which adds only UserGUID.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.DisplayGUID
            ,Field.Standard_Field_Name
            ,Field.Visible
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string DisplayGUID = "DisplayGUID";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Visible = "Visible";
        }
        
    }
}
