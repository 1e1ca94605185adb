/*
 * Query type for ConnectionFillPercentage rows, inheriting all behaviour from
 * CommonQuery<DTOBasic>.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.View.ConnectionFillPercentage
{
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
