/*
 * Names the Equipment_Service_Set_Type_Assoc table and its two columns, SetTypeGUID and
 * BillableCostGUID, as string constants; the table has no GUID column of its own.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceSetTypeAssoc
    {
        public const string TableName = @"Equipment_Service_Set_Type_Assoc";
        public static readonly string[] Fields = new string[] { "SetTypeGUID", "BillableCostGUID" };

        public static class Field
        {
            public const string SetTypeGUID = @"SetTypeGUID";
            public const string BillableCostGUID = @"BillableCostGUID";

        }
    }
}
