/*
 * Holds the table name and eight column names for a menu-settings table, with one constant per
 * column and an array holding all of them.
 */
namespace Unique.Lib.Model.Constant;

public static class SPMenuManagement {
    #region Constants

    public const string TableName = "SPMenuManagement";

    public static class Field {
        /// <summary>
        /// The key column here is "ID", not "GUID" as in most of the sibling constant classes.
        /// </summary>
        public const string ID = "ID";
        /// <summary>
        /// The seven Show_ columns follow ID, and their values keep the underscores and mixed case
        /// exactly as written.
        /// </summary>
        public const string Show_Billing_Menu_Item = "Show_Billing_Menu_Item";
        public const string Show_Phonebook = "Show_Phonebook";
        public const string Show_Service_Requests_Menu_Item = "Show_Service_Requests_Menu_Item";
        public const string Show_Troubles_Menu_Item = "Show_Troubles_Menu_Item";
        public const string Show_Control_Numbers_Menu_Item = "Show_Control_Numbers_Menu_Item";
        public const string Show_Call_Record_Search_Menu_Item = "Show_Call_Record_Search_Menu_Item";
        public const string Show_Inventory_Menu_Item = "Show_Inventory_Menu_Item";
    }

    /// <summary>
    /// Holds eight entries, ID first and then each Show_ column in declared order; a new column has
    /// to be added both to Field and to this array.
    /// </summary>
    public static readonly string[] Fields = {
        Field.ID,
        Field.Show_Billing_Menu_Item,
        Field.Show_Phonebook,
        Field.Show_Service_Requests_Menu_Item,
        Field.Show_Troubles_Menu_Item,
        Field.Show_Control_Numbers_Menu_Item,
        Field.Show_Call_Record_Search_Menu_Item,
        Field.Show_Inventory_Menu_Item
    };

    #endregion
}
