/*
 * Names the EquipmentServiceItemInUse view and its one column. FnEquipmentServiceItemGUID(true)
 * returns "EquipmentServiceItemInUse.EquipmentServiceItemGUID"; by default it returns
 * "EquipmentServiceItemGUID". There is no state.
 */
namespace Unique.DTO.View.EquipmentServiceItemInUse
{
    public class SchemaName
    {




        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemInUse.SchemaDef.TableOrViewName;
        }

        /// <summary>Table alias: EquipmentServiceItemInUse, Column name: EquipmentServiceItemGUID</summary>
        public string FnEquipmentServiceItemGUID(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemInUse.SchemaDef.FdEquipmentServiceItemGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemInUse.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }


    }
}
