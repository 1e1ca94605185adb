/*
 * Lists the four columns of the PackageBillableCostDropdown table in order, GUID first, and
 * repeats each one as a constant in Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PackageBillableCostDropdown
    {
        public const string TableName = "PackageBillableCostDropdown";
        /// <summary>
        /// Fields is built from its own literals rather than from the Field constants, so renaming
        /// a column means editing both places.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Equipment_Name",
            "Part_Name",
            "PackageGUID",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Equipment_Name = "Equipment_Name";
            public const string Part_Name = "Part_Name";
            public const string PackageGUID = "PackageGUID";
        }
    }
}
