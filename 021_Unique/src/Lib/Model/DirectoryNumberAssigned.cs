/*
 * Declares the DirectoryNumberAssigned table name and its 35 columns as string constants. Field
 * holds one constant per column, spelled exactly like its identifier, and Fields lists all 35 in
 * the same order they are declared. Unlike most tables here, the list does not open with GUID:
 * NumberPlanGUID, Directory_Number, SwitchGUID, SetGUID and Site come first, and GUID is sixth.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberAssigned
        {
            /// <summary>
            /// Identical to the class name, and const, so the literal is inlined into every caller
            /// at compile time.
            /// </summary>
            public const string TableName = "DirectoryNumberAssigned";

            /// <summary>
            /// Only the reference is readonly; any code holding the array can replace an element,
            /// and every other reader sees it. Any code that reads columns by position depends on
            /// this order, so inserting a name shifts every later index.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.SwitchGUID
                , Field.SetGUID
                , Field.Site
                , Field.GUID
                , Field.NumberPlanListingGUID
                , Field.PrimaryDirectoryLineListingGUID
                , Field.SetButtonGUID
                , Field.DirLinePropsGUID
                , Field.Trouble_Priority
                , Field.Yearly_Audit_Date
                , Field.Install_Date
                , Field.Personnel
                , Field.Job_Description
                , Field.Office_Symbol
                , Field.Contact_Phone_Number
                , Field.Key_Word
                , Field.Public_Display_Name
                , Field.Private_Display_Name
                , Field.Long_Display_Name
                , Field.Publishing
                , Field.Alt_Number
                , Field.Directory_Misc_1
                , Field.Directory_Misc_2
                , Field.Directory_Misc_3
                , Field.Directory_Misc_4
                , Field.Directory_Misc_5
                , Field.Directory_Misc_6
                , Field.Directory_Misc_7
                , Field.Directory_Misc_8
                , Field.Directory_Misc_9
                , Field.Directory_Misc_10
                , Field.Call_Appearance_Number
                , Field.Active_Or_Suspended
            };

            /// <summary>
            /// Nested under this class so that DirectoryNumberAssigned.Field.GUID cannot clash with
            /// the many other Field classes in the namespace.
            /// </summary>
            public static class Field
            {
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string SwitchGUID = "SwitchGUID";
                public const string SetGUID = "SetGUID";
                /// <summary>
                /// Site is a plain column here; this table has no SiteGUID, unlike DirectoryList.
                /// </summary>
                public const string Site = "Site";
                public const string GUID = "GUID";
                public const string NumberPlanListingGUID = "NumberPlanListingGUID";
                public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
                public const string SetButtonGUID = "SetButtonGUID";
                public const string DirLinePropsGUID = "DirLinePropsGUID";
                /// <summary>
                /// Trouble_Priority, Yearly_Audit_Date, Contact_Phone_Number, Key_Word and the
                /// three display name columns appear only in this table among those in this
                /// namespace.
                /// </summary>
                public const string Trouble_Priority = "Trouble_Priority";
                public const string Yearly_Audit_Date = "Yearly_Audit_Date";
                public const string Install_Date = "Install_Date";
                public const string Personnel = "Personnel";
                public const string Job_Description = "Job_Description";
                public const string Office_Symbol = "Office_Symbol";
                public const string Contact_Phone_Number = "Contact_Phone_Number";
                public const string Key_Word = "Key_Word";
                public const string Public_Display_Name = "Public_Display_Name";
                public const string Private_Display_Name = "Private_Display_Name";
                public const string Long_Display_Name = "Long_Display_Name";
                public const string Publishing = "Publishing";
                public const string Alt_Number = "Alt_Number";
                /// <summary>
                /// Directory_Misc runs from 1 to 10 here, while the directory view classes stop at
                /// 5.
                /// </summary>
                public const string Directory_Misc_1 = "Directory_Misc_1";
                public const string Directory_Misc_2 = "Directory_Misc_2";
                public const string Directory_Misc_3 = "Directory_Misc_3";
                public const string Directory_Misc_4 = "Directory_Misc_4";
                public const string Directory_Misc_5 = "Directory_Misc_5";
                public const string Directory_Misc_6 = "Directory_Misc_6";
                public const string Directory_Misc_7 = "Directory_Misc_7";
                public const string Directory_Misc_8 = "Directory_Misc_8";
                public const string Directory_Misc_9 = "Directory_Misc_9";
                public const string Directory_Misc_10 = "Directory_Misc_10";
                public const string Call_Appearance_Number = "Call_Appearance_Number";
                /// <summary>
                /// Active_Or_Suspended is last; DirectorySimpleList carries the same column name.
                /// </summary>
                public const string Active_Or_Suspended = "Active_Or_Suspended";
            }
        }
    }
}
