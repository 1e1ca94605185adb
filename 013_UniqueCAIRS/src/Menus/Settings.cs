/*
 * Defines the Settings menu under SystemSettings with two list views. It overrides DoSearchGroup
 * so the System Settings view gets three Category exclusions, while Attach File Type keeps the
 * base group.
 */
namespace Unique.CAIRS.Menus
{
	public class Settings : MenuBase
	{
	        public const string SharedMetaKey = "Settings";
	        public const string SharedDbKey = "Settings";
		
		public Settings()
			: base("Settings", "Settings")
		{
			PrimaryTableSchemaKey = "SystemSettings";
			Description = "cairs.net system settings configuration.";
			ControlKey = "Views";
			ParentKey = "SystemSettings";
		}
		 
		public override void AddViewListItems()
		{
			AddViewListItem("System Settings", "SystemSettings.List", "SystemSettings.LIST", "SystemSettings", DoSecurityLimits("System Settings"), DoSearchGroup("System Settings"));
			AddViewListItem("Attach File Type", "AttachFileType.List", "AttachFileType.LIST", "AttachFileType", DoSecurityLimits("Attach File Type"), DoSearchGroup("Attach File Type"));
		}
        
        internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
        {
            switch(key)
            {
				
				// Must match the first argument of the System Settings view item exactly.
				case "System Settings":
					Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
		group1.Groups = AddGroupsToSearchGroup(key);
		
		// Three <> items on Category under the " AND " connector keep a row only when its Category
		// differs from all of EMail, Media Comparison and HiddenSystem; for example, a row with
		// Category EMail fails this first item. Excluding another category means adding another
		// item like these.
		group1.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Category",
			Caption = "",
			SearchType = "<>",
			IsNull = false,
			Value = "EMail",
			DisplayValue = "",
			DataType = "String",
			CompareTable = "",
			CompareField = ""
		});
		
		group1.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Category",
			Caption = "",
			SearchType = "<>",
			IsNull = false,
			Value = "Media Comparison",
			DisplayValue = "",
			DataType = "String",
			CompareTable = "",
			CompareField = ""
		});
		
		group1.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Category",
			Caption = "",
			SearchType = "<>",
			IsNull = false,
			Value = "HiddenSystem",
			DisplayValue = "",
			DataType = "String",
			CompareTable = "",
			CompareField = ""
		});
        return group1;
			
			// Attach File Type and any other key go to base.DoSearchGroup.
			default:
				return base.DoSearchGroup(key);
			}
        }
        
		
	}
	 
}
