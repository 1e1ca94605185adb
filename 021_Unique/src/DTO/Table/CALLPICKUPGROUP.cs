using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
/// <summary>
///   ***** DO NOT MODIFY THIS FILE *****
///   This file was based off a template, and should only be updated thru a CodeGen
/// </summary>
namespace Unique.DTO.Table
{
	namespace CallPickUpGroup
	{
		public class Compare
		{
			/// <summary>
			/// Compares field by field and stops at the first difference. Both arguments must be
			/// non-null, because a null one throws on its first member access.
			/// </summary>
			public static bool IsMatch(DTOBasic first, DTOBasic second)
			{
				if (first.GUID != second.GUID) return false;
				if (first.SwitchGUID != second.SwitchGUID) return false;
				if (first.CallPickupName != second.CallPickupName) return false;
				if (first.Description != second.Description) return false;
				return true;
			}
		}

		public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
		{
			public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.CallPickUpGroup.SchemaName> GetHelper()
			{
				return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.CallPickUpGroup.SchemaName>();
			}
		}
	}
}
