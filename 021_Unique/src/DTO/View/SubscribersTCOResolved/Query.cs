using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.SubscribersTCOResolved
{
	/// <summary>
	/// Adds no members; all query behaviour comes from CommonQuery closed over this view's
	/// DTOBasic.
	/// </summary>
	public class Query: CommonQuery<DTOBasic> 
	{ 
	}
}
