using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncScheduleDetail
{
	/// <summary>
    /// Common class to use when querying
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>    {
		/// <summary>A template for this table using DTOBasic</summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
				// Each call builds a new helper that pairs this table's DTOBasic with its
				// SchemaName.
				return new InstanceTableQuery<DTOBasic, SchemaName>();
            }
	}
}
