/*
 * Gathers the CrossConnect name and fifteen field-name constants, with Fields repeating all
 * fifteen in the same order as the Field declarations. Because the values are const, C# compiles
 * them into every referencing assembly, so a renamed string takes effect elsewhere only after
 * those assemblies are rebuilt.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossConnect
    {
        public const string TableName = "CrossConnect";

        /// <summary>
        /// Code that reads Fields by position depends on this order, for example Latitude at index
        /// 8 and Include_In_911 at index 14.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.AssignmentGUID
            ,Field.BuildingGUID
            ,Field.Alternate_Location
            ,Field.Floor
            ,Field.Room
            ,Field.Dedicated_Plant
            ,Field.DedicatedPortGUID
            ,Field.Latitude
            ,Field.Longitude
            ,Field.Elevation
            ,Field.Connectivity_Misc_1
            ,Field.Connectivity_Misc_2
            ,Field.Connectivity_Misc_3
            ,Field.Include_In_911
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string AssignmentGUID = "AssignmentGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string Alternate_Location = "Alternate_Location";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Dedicated_Plant = "Dedicated_Plant";
            public const string DedicatedPortGUID = "DedicatedPortGUID";
            public const string Latitude = "Latitude";
            public const string Longitude = "Longitude";
            public const string Elevation = "Elevation";
            /// <summary>
            /// The three miscellaneous entries differ only in their trailing digit.
            /// </summary>
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
            public const string Include_In_911 = "Include_In_911";
        }
        
    }
}
