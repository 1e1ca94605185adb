/*
 * Supplies the table name and column names of TollTicketOpStationPhnNum in two forms: SchemaDef as
 * compile-time constants, and SchemaName as instance methods that can prefix each column with the
 * table name and a dot.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.TollTicketOpStationPhnNum {
	public class SchemaDef {
			public const string TableOrViewName = "TollTicketOpStationPhnNum";
			public const string FdGUID = "GUID";
			public const string FdPhoneNumber = "Phone_Number";
			public const string FdStation = "Station";
			public const string FdCallRecordGUID = "CallRecordGUID";
	}
	public class SchemaName {
			public string TableOrViewName() { return "TollTicketOpStationPhnNum"; }
			/// <summary>
			/// Passing true qualifies the name for joins, so FnGUID(true) yields
			/// "TollTicketOpStationPhnNum.GUID", while the default false yields the bare "GUID".
			/// </summary>
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "TollTicketOpStationPhnNum." + tmp; } return tmp; }
			public string FnPhoneNumber(bool includeTableName = false) { string tmp = "Phone_Number"; if (includeTableName) { tmp = "TollTicketOpStationPhnNum." + tmp; } return tmp; }
			public string FnStation(bool includeTableName = false) { string tmp = "Station"; if (includeTableName) { tmp = "TollTicketOpStationPhnNum." + tmp; } return tmp; }
			public string FnCallRecordGUID(bool includeTableName = false) { string tmp = "CallRecordGUID"; if (includeTableName) { tmp = "TollTicketOpStationPhnNum." + tmp; } return tmp; }
	}
}
