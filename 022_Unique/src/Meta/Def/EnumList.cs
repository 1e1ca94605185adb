using System.Collections.Generic;
using Unique.Meta.Def;

namespace Unique.Meta.Def
{
	public class EnumList
	{
		public static List<SystemMetadataCategory> ActiveCategories()
		{
			List<SystemMetadataCategory> results = new List<SystemMetadataCategory>();
			results.Add(SystemMetadataCategory.ROOT);
			results.Add(SystemMetadataCategory.MENU);
			results.Add(SystemMetadataCategory.RECORD_TEMPLATE);
			results.Add(SystemMetadataCategory.DISPLAY);
			results.Add(SystemMetadataCategory.REPORT);
			results.Add(SystemMetadataCategory.TRANSLATION);
			results.Add(SystemMetadataCategory.LIMIT);
			
			results.Add(SystemMetadataCategory.ENHANCED_REPORT_DELIVERY);
			results.Add(SystemMetadataCategory.ENHANCED_REPORT_INTEGRATION);
			results.Add(SystemMetadataCategory.ENHANCED_REPORT_DEFINTION);
			results.Add(SystemMetadataCategory.RECORD_LAYOUT);
			results.Add(SystemMetadataCategory.TRIGGER);
			results.Add(SystemMetadataCategory.DELETE_RENAME_MANIFEST);
			results.Add(SystemMetadataCategory.CUSTOM_UI);
			results.Add(SystemMetadataCategory.SETTINGS_MAINTENANCE);
			results.Add(SystemMetadataCategory.RECORD_LAYOUT_WEB);
			results.Add(SystemMetadataCategory.ACTION);

			return results;
		}
	}
}
