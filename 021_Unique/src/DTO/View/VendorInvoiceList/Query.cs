#pragma warning disable 1591

	using System;
	using Unique.Utilities.DTO;
	using Unique.Utilities.DTO.Reflection;
	using Unique.CoreBase.DTO;

namespace Unique.DTO.View.VendorInvoiceList
{
	/// <summary>
	/// Query functions for the Data Transfer Object VendorInvoiceListDTO
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}

#pragma warning restore 1591
