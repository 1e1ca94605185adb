/*
 * Holds the Version table name and its three column names, as an array and as Field constants.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Inside this namespace, Version refers to this class rather than System.Version, because
    /// namespace members are found before types imported by using.
    /// </summary>
    public static class Version
    {
        public const string TableName = "Version";

        public static readonly string[] Fields = new string[] { 
        "Version_Number",
        "Conversion_Date",
        "Require_System_Init"
        };

        public static class Field
        {
            public const string Version_Number = "Version_Number";
            public const string Conversion_Date = "Conversion_Date";
            public const string Require_System_Init = "Require_System_Init";
        }
    }
}
