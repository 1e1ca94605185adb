/*
 * Names the table ConfiguredSetComponentButtons and its nine column names as string constants. It
 * also gathers the same nine names into the Fields array, so callers can pick one column by name
 * or walk all of them.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConfiguredSetComponentButton
    {
        public const string TableName = "ConfiguredSetComponentButtons";
        
        /// <summary>
        /// Holds the nine Field constants in their declaration order, from SetMainGUID at index 0
        /// to CPU_Options at index 8. A column added to Field appears here only if it is listed
        /// here as well, since nothing ties the two lists together.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.SetMainGUID, 
            Field.Button_Number, 
            Field.NumberPlanListingGUID, 
            Field.Directory_Number, 
            Field.Options,
            Field.Intercom_Name, 
            Field.Intercom_Address, 
            Field.Call_Pickup_Name, 
            Field.CPU_Options
        };
        
        // Using this rather than an Enum to provide the option for string array creation.
        public static class Field
        {
            public const string SetMainGUID = "SetMainGUID";
            public const string Button_Number = "Button_Number";
            public const string NumberPlanListingGUID = "NumberPlanListingGUID";
            public const string Directory_Number = "Directory_Number";
            public const string Options = "Options";
            public const string Intercom_Name = "Intercom_Name";
            public const string Intercom_Address = "Intercom_Address";
            public const string Call_Pickup_Name = "Call_Pickup_Name";
            public const string CPU_Options = "CPU_Options";
        }
    }
}
