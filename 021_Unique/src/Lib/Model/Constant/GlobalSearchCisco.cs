/*
 * Names the Cisco search table and its nine columns as string constants. Fields holds each nested
 * Field constant once, in declaration order, and each value equals its identifier through nameof.
 * Here the PrimarySearchField_ column, for the MAC address, comes fifth, after SwitchGUID and the
 * switch name.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchCisco  {
        public const string TableName = "GlobalSearchCisco";

        /// <summary>
        /// PrimarySearchField_MAC_Address is at index 4 of Fields, since GUID, SolrCategory,
        /// SwitchGUID and SecondarySearchField_Switch_Name come first.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.SwitchGUID
            , Field.SecondarySearchField_Switch_Name
            , Field.PrimarySearchField_MAC_Address
            , Field.SecondarySearchField_Phone_Model
            , Field.SecondarySearchField_Phone_Template
            , Field.SecondarySearchField_End_User
            , Field.SecondarySearchField_Directory_Numbers
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string SwitchGUID = nameof(SwitchGUID);
            public const string SecondarySearchField_Switch_Name = nameof(SecondarySearchField_Switch_Name);
            public const string PrimarySearchField_MAC_Address = nameof(PrimarySearchField_MAC_Address);
            public const string SecondarySearchField_Phone_Model = nameof(SecondarySearchField_Phone_Model);
            public const string SecondarySearchField_Phone_Template = nameof(SecondarySearchField_Phone_Template);
            public const string SecondarySearchField_End_User = nameof(SecondarySearchField_End_User);
            public const string SecondarySearchField_Directory_Numbers = nameof(SecondarySearchField_Directory_Numbers);
        }
    }
}
