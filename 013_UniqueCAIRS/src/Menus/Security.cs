/*
 * Builds a submenu under SystemAdmin that has no view list of its own and instead adds seven child
 * menus.
 */
namespace Unique.CAIRS.Menus
{
	public class Security : MenuBase
	{
	        public const string SharedMetaKey = "Security";
	        public const string SharedDbKey = "Security";
		
		public Security()
			: base("Security", "Security")
		{
			PrimaryTableSchemaKey = "";
			Description = "Administrators define user access rights and privileges by assigning each a profile.  Administrators can view the users logged into the database and what action they are performing.";
			ControlKey = "SubMenu";
			ParentKey = "SystemAdmin";
		}
		 
		public override void AddChildListItems()
		{
			// Children are added in the order written, each as a new instance set up by its own
			// constructor, so moving a line changes that order.
			AddChildListItem(new Users());
			AddChildListItem(new MenuKeyUserCertificate());
			AddChildListItem(new Profiles());
			AddChildListItem(new LoggedinUsers());
			AddChildListItem(new ActivityLog());
			AddChildListItem(new OpenRecordManagement());
            AddChildListItem(new RecordReferenceHistory());
		}
	}
}
