using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorImportCallDetailBilled
{
	/// <summary>
	/// Generic implementation of Query class in Query Layer CommonQuery of Base Layer .
	/// </summary>
	/// <remarks>
	/// <para>This class is responsible for query definitions</para>
	/// </remarks>
	///
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
