namespace Unique.DTO.Table.ActionSecurity
{
    /// <summary>
    /// The values start at 1000 and skip 1001.
    /// </summary>
    public enum ActionInterfaceTypes : int
    {
        Basic_Actions = 1000,
        Site_Actions = 1002,
        Organization_Actions = 1003,
        Profile_Actions = 1004,
        Special_Actions = 1005,
        Switch_Actions = 1006,
        Work_Center_Actions = 1007,
        // Named by 001 FrmSetManagementList (AddActionItemKey); the next free value.
        Desktop = 1008,
    }

    /// <summary>
    /// These values equal the matching Allow_* values in Fields, with InsertKey at 103 matching
    /// Allow_Add. A cast between the two enums relies on that.
    /// </summary>
    public enum ActionTypes : int
    {
        ListKey = 100,
        SelectKey = 101,
        UpdateKey = 102,
        InsertKey = 103,
        DeleteKey = 104,
        // Named by 001 FrmSetManagementList (AddActionItemKey); the next free values. Cast to
        // Fields, 105 and 106 read as Full_Menu_Path_and_Name and Related_Group_Type.
        Standard = 105,
        Template = 106,
    }

    /// <summary>
    /// Values 0 to 3 describe the group. Values 100 to 104 must stay equal to ActionTypes.
    /// </summary>
    public enum Fields : int
    {
        RootAction = 0,
        Action_Group_Name = 1,
        Group_Type = 2,
        TypeID = 3,
        Allow_List = 100,
        Allow_Select = 101,
        Allow_Update = 102,
        Allow_Add = 103,
        Allow_Delete = 104,
        Full_Menu_Path_and_Name = 105,
        Related_Group_Type = 106,
        Related_Object_Type = 107,
        CanView = 108,
        CanAdd = 109,
        CanEdit = 110,
        CanDelete = 111,
        CanExport = 112,
    }
}
