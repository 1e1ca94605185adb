/*
 * Groups the two standard set menus under ConfiguredItem, adding StandardDirectory and then
 * StandardSetDevice as children.
 */
namespace Unique.CAIRS.Menus
{
	public class StandardSetRoot : MenuBase
	{
	        public const string SharedMetaKey = "StandardSetRoot";
	        public const string SharedDbKey = "StandardSetRoot";
		
		public StandardSetRoot()
			: base("StandardSetRoot", "Standard Set")
		{
			PrimaryTableSchemaKey = "";
			Description = "For supported switch types, manage set devices and directory.";
			ControlKey = "Standard";
			ParentKey = "ConfiguredItem";
		}
		 
		/// <summary>
		/// Both children name "StandardSetRoot" as their ParentKey, which matches SharedMetaKey
		/// here.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new StandardDirectory());
			AddChildListItem(new StandardSetDevice());
		}
	}
}
