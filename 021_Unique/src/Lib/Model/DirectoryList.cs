/*
 * Defines the table name and the 48 column names of DirectoryList. Field declares one string
 * constant per column, each spelled exactly like its identifier, and Fields collects all of them
 * in the same order so code can walk every column without naming each one. The set overlaps
 * heavily with DirectoryOfficial, DirectoryUnofficial and DirectorySimpleList, but among those
 * only this list carries Button_Number and Primary_Number, right after Number.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        /// <summary>
        /// Referenced as Unique.Lib.Model.Constant.DirectoryList, because the inner namespace block
        /// adds Constant to the outer one.
        /// </summary>
        public static class DirectoryList
        {
            /// <summary>
            /// Same text as the class name; because it is const, the literal is inlined wherever it
            /// is read.
            /// </summary>
            public const string TableName = "DirectoryList";

            /// <summary>
            /// static readonly fixes only which array Fields refers to; its elements can still be
            /// overwritten, and such a change would be seen by every later reader of this shared
            /// array. The array is filled once by the type initializer, before its first read.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.SwitchGUID
                , Field.Number
                , Field.Button_Number
                , Field.Primary_Number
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
                , Field.Account_Number
                , Field.Account_Status
                , Field.Billing_Start_Date
                , Field.Billing_End_Date
                , Field.Building
                , Field.BuildingGUID
                , Field.Building_Description
                , Field.Floor
                , Field.Room
                , Field.Install_Date
                , Field.DirectoryLineGUID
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
                , Field.Official
            };

            /// <summary>
            /// Every model class here nests a class named Field, so references from outside go
            /// through the owner, as in DirectoryList.Field.Number.
            /// </summary>
            public static class Field
            {
                /// <summary>
                /// Values must match the column names character for character; the compiler stops
                /// two constants sharing an identifier but not two sharing a value, nor a constant
                /// listed twice in Fields.
                /// </summary>
                public const string GUID = "GUID";
                public const string SwitchGUID = "SwitchGUID";
                public const string Number = "Number";
                public const string Button_Number = "Button_Number";
                public const string Primary_Number = "Primary_Number";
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
                /// Account_Number and Account_Status are absent from DirectorySimpleList.
                /// </summary>
                public const string Account_Number = "Account_Number";
                public const string Account_Status = "Account_Status";
                /// <summary>
                /// Billing_Start_Date and Billing_End_Date also appear in DirectoryOfficial but not
                /// in DirectoryUnofficial or DirectorySimpleList.
                /// </summary>
                public const string Billing_Start_Date = "Billing_Start_Date";
                public const string Billing_End_Date = "Billing_End_Date";
                public const string Building = "Building";
                public const string BuildingGUID = "BuildingGUID";
                public const string Building_Description = "Building_Description";
                public const string Floor = "Floor";
                public const string Room = "Room";
                public const string Install_Date = "Install_Date";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                /// <summary>
                /// The four Set_Misc and five Directory_Misc columns are numbered from 1 with no
                /// gaps; DirectoryNumberAssigned runs Directory_Misc up to 10.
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
                public const string IsSpeedDialGroup = "IsSpeedDialGroup";
                /// <summary>
                /// Official is the last column; DirectorySimpleList has no such column.
                /// </summary>
                public const string Official = "Official";
            }
        }
    }
}
