/*
 * Lists the metadata categories treated as active, 17 of them in a fixed order, as a new list on
 * each call so callers can change it freely. Enum members not added here are left out. Mapping a
 * category to its type name is done separately, in MetadataCategory.GetMetadataCategoryType.
 */
using System.Collections.Generic;
using Unique.Meta.Def;

namespace Unique.Meta.Def
{
	public class EnumList
	{
		public static List<SystemMetadataCategory> ActiveCategories()
		{
			List<SystemMetadataCategory> results = new List<SystemMetadataCategory>();
			results.Add(SystemMetadataCategory.DbSchema);
			results.Add(SystemMetadataCategory.Menu);
			results.Add(SystemMetadataCategory.RecordTemplate);
			results.Add(SystemMetadataCategory.Display);
			results.Add(SystemMetadataCategory.Report);
			results.Add(SystemMetadataCategory.Translation);
			results.Add(SystemMetadataCategory.ProfileLimitAssoc);
			
			results.Add(SystemMetadataCategory.CustomReportDelivery);
			results.Add(SystemMetadataCategory.ExternalIntegration);
			results.Add(SystemMetadataCategory.DropdownReport);
			results.Add(SystemMetadataCategory.RecordLayout);
			results.Add(SystemMetadataCategory.DataRule);
			results.Add(SystemMetadataCategory.SchemaDeleteRenameList);
			results.Add(SystemMetadataCategory.CustomUILayout);
			results.Add(SystemMetadataCategory.SETTINGS_MAINTENANCE);
			results.Add(SystemMetadataCategory.CairsWebLayout);
			results.Add(SystemMetadataCategory.Action);

			return results;
		}
	}
}
