/*
 * Defines the DirectoryOfficial table name and 46 column names. Field holds one constant per
 * column, spelled exactly like its identifier, and Fields lists all 46 in declaration order. The
 * set is DirectoryList's without Button_Number and Primary_Number, in a different order: the name
 * columns and Publishing follow Number, and SwitchGUID and DirectoryLineGUID move to the end
 * beside the hunt and speed dial flags.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        /// <summary>
        /// Reached as Unique.Lib.Model.Constant.DirectoryOfficial through the nested namespace
        /// blocks.
        /// </summary>
        public static class DirectoryOfficial
        {
            /// <summary>
            /// Same text as the class name, and inlined into callers because it is const.
            /// </summary>
            public const string TableName = "DirectoryOfficial";

            /// <summary>
            /// static readonly protects only the reference: an element written through it changes
            /// the shared array for every reader. A column inserted here moves the position of
            /// every column after it.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.Number
                , Field.Last_Name
                , Field.First_Name
                , Field.Middle_Name
                , Field.Publishing
                , Field.Alt_Number
                , Field.Rank
                , Field.Organization
                , Field.Organization_Path
                , Field.Organization_Abbreviation
                , Field.Organization_Description
                , Field.Class_Of_Service
                , Field.Class_Of_Service_Name
                , Field.Class_Of_Restriction
                , Field.Class_Of_Restriction_Name
                , Field.Personnel
                , Field.Job_Description
                , Field.Account_Number
                , Field.Account_Status
                , Field.Billing_Start_Date
                , Field.Billing_End_Date
                , Field.Office_Symbol
                , Field.SiteGUID
                , Field.Site
                , Field.Building
                , Field.BuildingGUID
                , Field.Building_Description
                , Field.Floor
                , Field.Room
                , Field.Set_Misc_1
                , Field.Set_Misc_2
                , Field.Set_Misc_3
                , Field.Set_Misc_4
                , Field.Directory_Misc_1
                , Field.Directory_Misc_2
                , Field.Directory_Misc_3
                , Field.Directory_Misc_4
                , Field.Directory_Misc_5
                , Field.Install_Date
                , Field.SwitchGUID
                , Field.DirectoryLineGUID
                , Field.IsMultiLineHuntMember
                , Field.IsMultiLineHuntPrimary
                , Field.IsSpeedDialGroup
                , Field.Official
            };

            /// <summary>
            /// Each directory class declares its own nested Field, so the qualified form
            /// DirectoryOfficial.Field picks this one.
            /// </summary>
            public static class Field
            {
                /// <summary>
                /// The compiler rejects a repeated identifier here but not a repeated value, and it
                /// does not check that each constant also appears in Fields.
                /// </summary>
                public const string GUID = "GUID";
                public const string Number = "Number";
                public const string Last_Name = "Last_Name";
                public const string First_Name = "First_Name";
                public const string Middle_Name = "Middle_Name";
                public const string Publishing = "Publishing";
                public const string Alt_Number = "Alt_Number";
                public const string Rank = "Rank";
                public const string Organization = "Organization";
                public const string Organization_Path = "Organization_Path";
                public const string Organization_Abbreviation = "Organization_Abbreviation";
                public const string Organization_Description = "Organization_Description";
                public const string Class_Of_Service = "Class_Of_Service";
                public const string Class_Of_Service_Name = "Class_Of_Service_Name";
                public const string Class_Of_Restriction = "Class_Of_Restriction";
                public const string Class_Of_Restriction_Name = "Class_Of_Restriction_Name";
                public const string Personnel = "Personnel";
                public const string Job_Description = "Job_Description";
                /// <summary>
                /// Account_Number and Account_Status are shared with DirectoryList and
                /// DirectoryUnofficial but not with DirectorySimpleList.
                /// </summary>
                public const string Account_Number = "Account_Number";
                public const string Account_Status = "Account_Status";
                /// <summary>
                /// The two billing dates exist only here and in DirectoryList; DirectoryUnofficial
                /// stops at Account_Status.
                /// </summary>
                public const string Billing_Start_Date = "Billing_Start_Date";
                public const string Billing_End_Date = "Billing_End_Date";
                public const string Office_Symbol = "Office_Symbol";
                public const string SiteGUID = "SiteGUID";
                public const string Site = "Site";
                public const string Building = "Building";
                public const string BuildingGUID = "BuildingGUID";
                public const string Building_Description = "Building_Description";
                public const string Floor = "Floor";
                public const string Room = "Room";
                /// <summary>
                /// Set_Misc runs from 1 to 4 and Directory_Misc from 1 to 5, with no gaps.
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
                /// <summary>
                /// Install_Date follows the misc columns here, while DirectoryList places it before
                /// DirectoryLineGUID and the misc columns.
                /// </summary>
                public const string Install_Date = "Install_Date";
                public const string SwitchGUID = "SwitchGUID";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                public const string IsMultiLineHuntMember = "IsMultiLineHuntMember";
                public const string IsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
                public const string IsSpeedDialGroup = "IsSpeedDialGroup";
                /// <summary>
                /// Official closes the list, as in DirectoryList and DirectoryUnofficial.
                /// </summary>
                public const string Official = "Official";
            }
        }
    }
}
