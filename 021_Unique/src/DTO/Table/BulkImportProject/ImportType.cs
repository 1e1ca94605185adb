/*
 * Bulk import kind; None is -1, which needs a signed type such as short.
 */
namespace Unique.DTO.Table.BulkImportProject
{
	public enum ImportType : short
	{
		None = -1,
		Standard_Set = 0,
		Cell_Phone = 1,
		Hardware = 2,
		Standard_Directory = 3,
		Circuit = 4,
		Order_or_Trouble = 5,
	}
}
