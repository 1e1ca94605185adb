/*
 * Literal table and column names for CESRepairQueue, kept as constants so the DTO attributes and
 * name helpers can use them.
 */
namespace Unique.DTO.Table.CESRepairQueue {

	public class SchemaDef {

		public const string TableOrViewName = "CESRepairQueue";

        #region Column Definitions (FD means FieldDefinition)
            public const string FdGUID = "GUID";
            public const string FdRepairType = "RepairType";
            public const string FdActionsBeforeRepair = "ActionsBeforeRepair";
        #endregion Column Definitions

	}

}
