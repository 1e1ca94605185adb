/*
 * Defines a Views menu under ConfigurationPackages with two list views. It overrides DoSearchGroup
 * so that the Configuration Package List view's search group gains a Package_Type equals 0
 * condition, while the category view keeps the base group.
 */
namespace Unique.CAIRS.Menus
{
	public class SetDevicePackage : MenuBase
	{
	        public const string SharedMetaKey = "SetDevicePackage";
	        public const string SharedDbKey = "Set Device Package";
		
		public SetDevicePackage()
			: base("Set Device Package", "Set Device Package")
		{
			PrimaryTableSchemaKey = "";
			Description = "Manage packages of equipment, services, and other information specific to Set Device records for use when creating work order in the subscriber portal.";
			ControlKey = "Views";
			ParentKey = "ConfigurationPackages";
		}
		 
		public override void AddViewListItems()
		{
			// This label must stay identical to the case string in DoSearchGroup, or the view
			// silently loses the Package_Type condition and falls to the base group.
			AddViewListItem("Configuration Package List", "Auto.SetDevicePackage.ConfigurationPackageList.List", "ConfigurationPackage.LIST.Summary", "ConfigurationPackageList", DoSecurityLimits("Configuration Package List"), DoSearchGroup("Configuration Package List"));
			AddViewListItem("Configuration Package Category", "ConfigurationPackageCategory.List", "ConfigurationPackageCategory.LIST", "ConfigurationPackageCategory", DoSecurityLimits("Configuration Package Category"), DoSearchGroup("Configuration Package Category"));
		}
        
        internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
        {
            switch(key)
            {
				
				case "Configuration Package List":
					Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
		group1.Groups = AddGroupsToSearchGroup(key);
		
		// The value "0" is passed as text with DataType Byte, and it is the only item added beside
		// the nested groups from AddGroupsToSearchGroup.
		group1.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Package_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "0",
			DisplayValue = "",
			DataType = "Byte",
			CompareTable = "",
			CompareField = ""
		});
        return group1;
			
			default:
				return base.DoSearchGroup(key);
			}
        }
        
		
	}
	 
}
