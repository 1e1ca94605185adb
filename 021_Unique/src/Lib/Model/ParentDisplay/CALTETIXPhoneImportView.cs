using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXPhoneImportView : Unique.Lib.Model.Display.CALTETIXPhoneImportView
	{
	}
}
