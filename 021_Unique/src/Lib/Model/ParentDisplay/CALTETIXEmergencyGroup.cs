using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXEmergencyGroup : Unique.Lib.Model.Display.CALTETIXEmergencyGroup
	{
	}
}
