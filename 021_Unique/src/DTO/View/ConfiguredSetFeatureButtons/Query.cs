using System;

namespace Unique.DTO.View.ConfiguredSetFeatureButtons
{
	/// <summary>
	/// Object containing query criteria/parameters
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	    /// <summary>
	    /// Feature button rows are fetched with CommonQuery's default criteria; nothing extra is
	    /// set here.
	    /// </summary>
	    public Query()
	    {
	    }
	}
}
