/*
 * Gives the PackageItemDetailList name and its seven columns in array order, GUID first and Type
 * last, and repeats each one as a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PackageItemDetailList
    {
        /// <summary>
        /// Because TableName and the Field members are const, their text is copied into calling
        /// assemblies at compile time, so changing one means rebuilding those callers.
        /// </summary>
        public const string TableName = "PackageItemDetailList";
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Category",
            "Name",
            "Quantity",
            "One_Time_Cost",
            "Recurring_Cost",
            "Type",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Category = "Category";
            public const string Name = "Name";
            public const string Quantity = "Quantity";
            public const string One_Time_Cost = "One_Time_Cost";
            public const string Recurring_Cost = "Recurring_Cost";
            public const string Type = "Type";
        }
    }
}
