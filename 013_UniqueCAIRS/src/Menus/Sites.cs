/*
 * Declares the Sites menu under Facilities over the Site schema, with one shared key and no view
 * or child items of its own.
 */
namespace Unique.CAIRS.Menus
{
	public class Sites : MenuBase
	{
	        public const string SharedKey = "Sites";
		
		public Sites()
			: base("Sites", "Sites")
		{
			PrimaryTableSchemaKey = "Site";
			Description = "Defines the locations managed within the database";
			ControlKey = "Views";
			ParentKey = "Facilities";
		}
	}
}
