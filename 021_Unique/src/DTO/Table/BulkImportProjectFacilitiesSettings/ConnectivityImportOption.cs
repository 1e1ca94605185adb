/*
 * Layout of connectivity data in a facilities import, coded as bytes 0 to 3.
 */
using System;

namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	[Serializable]
	public enum ConnectivityImportOption : byte
	{
		Location_Only = 0,
		Flat_Single_Row = 1,
		Cross_From_Cross_To = 2,
		By_Position = 3,
	}
}
