/*
 * Defines the DirectorySimpleList table name and 42 column names, each held in Field as a constant
 * spelled like its identifier and listed once in Fields in declaration order. Compared with
 * DirectoryList, it drops Button_Number, Primary_Number, the account and billing columns and
 * Official, and adds Active_Or_Suspended after DirectoryLineGUID.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        /// <summary>
        /// Lives in Unique.Lib.Model.Constant, since the inner namespace block nests inside
        /// Unique.Lib.Model.
        /// </summary>
        public static class DirectorySimpleList
        {
            /// <summary>
            /// Matches the class name; as a const, it is compiled into each caller.
            /// </summary>
            public const string TableName = "DirectorySimpleList";

            /// <summary>
            /// The reference cannot be reassigned, but the elements can, and a write is visible to
            /// all readers. Shared columns keep DirectoryList's relative order, but positions
            /// differ from the fourth entry on, where DirectoryList has Button_Number.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.SwitchGUID
                , Field.Number
                , Field.Last_Name
                , Field.First_Name
                , Field.Middle_Name
                , Field.Alt_Number
                , Field.Rank
                , Field.Publishing
                , Field.Personnel
                , Field.Job_Description
                , Field.Office_Symbol
                , Field.Organization
                , Field.Organization_Path
                , Field.Organization_Abbreviation
                , Field.Organization_Description
                , Field.Class_Of_Service
                , Field.Class_Of_Service_Name
                , Field.Class_Of_Restriction
                , Field.Class_Of_Restriction_Name
                , Field.SiteGUID
                , Field.Site
                , Field.Building
                , Field.BuildingGUID
                , Field.Building_Description
                , Field.Floor
                , Field.Room
                , Field.Install_Date
                , Field.DirectoryLineGUID
                , Field.Active_Or_Suspended
                , Field.Set_Misc_1
                , Field.Set_Misc_2
                , Field.Set_Misc_3
                , Field.Set_Misc_4
                , Field.Directory_Misc_1
                , Field.Directory_Misc_2
                , Field.Directory_Misc_3
                , Field.Directory_Misc_4
                , Field.Directory_Misc_5
                , Field.IsMultiLineHuntMember
                , Field.IsMultiLineHuntPrimary
                , Field.IsSpeedDialGroup
            };

            /// <summary>
            /// One of many nested classes named Field in this namespace; qualify it as
            /// DirectorySimpleList.Field to get these constants.
            /// </summary>
            public static class Field
            {
                /// <summary>
                /// A repeated value, or a constant left out of Fields, compiles without complaint;
                /// only a repeated identifier is an error.
                /// </summary>
                public const string GUID = "GUID";
                public const string SwitchGUID = "SwitchGUID";
                public const string Number = "Number";
                public const string Last_Name = "Last_Name";
                public const string First_Name = "First_Name";
                public const string Middle_Name = "Middle_Name";
                public const string Alt_Number = "Alt_Number";
                public const string Rank = "Rank";
                public const string Publishing = "Publishing";
                public const string Personnel = "Personnel";
                public const string Job_Description = "Job_Description";
                public const string Office_Symbol = "Office_Symbol";
                public const string Organization = "Organization";
                public const string Organization_Path = "Organization_Path";
                public const string Organization_Abbreviation = "Organization_Abbreviation";
                public const string Organization_Description = "Organization_Description";
                public const string Class_Of_Service = "Class_Of_Service";
                public const string Class_Of_Service_Name = "Class_Of_Service_Name";
                public const string Class_Of_Restriction = "Class_Of_Restriction";
                public const string Class_Of_Restriction_Name = "Class_Of_Restriction_Name";
                public const string SiteGUID = "SiteGUID";
                public const string Site = "Site";
                /// <summary>
                /// Building, BuildingGUID and Building_Description follow Site directly, since the
                /// account and billing columns are absent.
                /// </summary>
                public const string Building = "Building";
                public const string BuildingGUID = "BuildingGUID";
                public const string Building_Description = "Building_Description";
                public const string Floor = "Floor";
                public const string Room = "Room";
                public const string Install_Date = "Install_Date";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                /// <summary>
                /// Active_Or_Suspended is the only column here that DirectoryList lacks;
                /// DirectoryNumberAssigned has the same name as its last column.
                /// </summary>
                public const string Active_Or_Suspended = "Active_Or_Suspended";
                /// <summary>
                /// Four Set_Misc and five Directory_Misc columns, numbered from 1 without gaps.
                /// </summary>
                public const string Set_Misc_1 = "Set_Misc_1";
                public const string Set_Misc_2 = "Set_Misc_2";
                public const string Set_Misc_3 = "Set_Misc_3";
                public const string Set_Misc_4 = "Set_Misc_4";
                public const string Directory_Misc_1 = "Directory_Misc_1";
                public const string Directory_Misc_2 = "Directory_Misc_2";
                public const string Directory_Misc_3 = "Directory_Misc_3";
                public const string Directory_Misc_4 = "Directory_Misc_4";
                public const string Directory_Misc_5 = "Directory_Misc_5";
                public const string IsMultiLineHuntMember = "IsMultiLineHuntMember";
                public const string IsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
                /// <summary>
                /// The list ends with the three flag columns; unlike the other directory lists,
                /// there is no Official after them.
                /// </summary>
                public const string IsSpeedDialGroup = "IsSpeedDialGroup";
            }
        }
    }
}
