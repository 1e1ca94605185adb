using Common = Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.BuildingTerminalConnectionPathHelper
{
	//T210_View_BuildingTerminalConnectionPathHelper_DTO_Query_Cls#Class: Wrapper for DTOBasic having not been extended from CommonQuery to generate query for common functionailites##
	public partial class Query : Common.CommonQuery<DTOBasic>
	{
	}
}
