/*
 * Names the CoreDisplayProfile record set and its six fields as constants, with Fields listing all
 * six in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CoreDisplayProfile
    {
        public const string TableName = "CoreDisplayProfile";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.ProfileGUID
            ,Field.DisplayGUID
            ,Field.Standard_Field_Name
            ,Field.Visible
            ,Field.Read_Only
        };
        /// <summary>
        /// Field shares Standard_Field_Name and Visible with CoreDisplaySystem and CoreDisplayUser,
        /// while Read_Only and ProfileGUID appear only here among those three.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string ProfileGUID = "ProfileGUID";
            public const string DisplayGUID = "DisplayGUID";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Visible = "Visible";
            public const string Read_Only = "Read_Only";
        }
        
    }
}
