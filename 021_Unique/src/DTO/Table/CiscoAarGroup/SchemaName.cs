/*
 * Column names for CiscoAarGroup, provided by SchemaName methods that can prefix the table name.
 */
namespace Unique.DTO.Table.CiscoAarGroup
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CiscoAarGroup";
        }

        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CiscoAarGroup." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// nameof yields SwitchGUID, which is also the column name.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.SwitchGUID);
            if (includeTableName == true) {
                rtn = "CiscoAarGroup." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// A literal AAR_Group, since the column name differs from the property AARGroup; with true
        /// it returns CiscoAarGroup.AAR_Group.
        /// </summary>
        public string FnAARGroup(bool includeTableName = false) {
            string rtn = "AAR_Group";
            if (includeTableName == true) {
                rtn = "CiscoAarGroup." + rtn;
            }
            return rtn;
        }
    }
}
