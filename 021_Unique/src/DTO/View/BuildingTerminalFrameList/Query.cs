using Common = Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.BuildingTerminalFrameList
{
	//T210_View_BuildingTerminalFrameList_DTO_Query_Cls#Class: Wrapper for DTOBasic having not been extended from CommonQuery to generate query for common functionailites##
	public partial class Query : Common.CommonQuery<DTOBasic>
	{
	}
}
