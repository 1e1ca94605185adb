/*
 * Names three fields: a GUID, a BillableCostGuid reference and the Image itself. Fields lists them
 * in order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentImage
    {
        /// <summary>
        /// Plural "EquipmentImages", unlike the class name.
        /// </summary>
        public const string TableName = "EquipmentImages";

        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.BillableCostGuid, 
            Field.Image 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Spelled "Guid", not "GUID", unlike the first field.
            /// </summary>
            public const string BillableCostGuid = "BillableCostGuid";
            public const string Image = "Image";
        }
    }
}
