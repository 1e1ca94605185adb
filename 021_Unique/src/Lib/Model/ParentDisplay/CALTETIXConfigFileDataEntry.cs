using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXConfigFileDataEntry : Unique.Lib.Model.Display.CALTETIXConfigFileDataEntry
	{
	}
}
