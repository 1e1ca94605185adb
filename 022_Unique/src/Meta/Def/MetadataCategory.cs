using System;

namespace Unique.Meta.Def
{
	public class MetadataCategory
	{
        public static string GetMetadataCategoryType(byte category)
        {
            switch (category)
            {
                case (byte)SystemMetadataCategory.NONE:
                    return "";
                case (byte)SystemMetadataCategory.ROOT:
                    return "Unique.Meta.DBSchema.RootDefinition, Unique.CUtil";
                case (byte)SystemMetadataCategory.MENU:
                    return "Unique.Meta.Menu.StandardMenuItem, Unique.CUtil";
                case (byte)SystemMetadataCategory.RECORD_TEMPLATE:
                    return "Unique.Meta.Record.RecordTemplate, Unique.CUtil";
                case (byte)SystemMetadataCategory.DISPLAY:
                    return "Unique.Meta.Display.Standard, Unique.CUtil";
                case (byte)SystemMetadataCategory.REPORT:
                    return "Unique.Meta.Report.Report, Unique.CUtil";
                case (byte)SystemMetadataCategory.TRANSLATION:
                    return "Unique.Meta.DBSchema.FieldTranslation, Unique.CUtil";
                case (byte)SystemMetadataCategory.LIMIT:
                    return "Unique.Meta.Security.LimitByMetadata, Unique.CUtil";
                case (byte)SystemMetadataCategory.LDCONFIG:
                    return "";
                case (byte)SystemMetadataCategory.ENHANCED_REPORT_DELIVERY:
                    return "Unique.Meta.Report.CustomReportDelivery, Unique.CUtil";
                case (byte)SystemMetadataCategory.ENHANCED_REPORT_INTEGRATION:
                    return "Unique.Meta.Report.ExternalReportIntegration, Unique.CUtil";
                case (byte)SystemMetadataCategory.ENHANCED_REPORT_DEFINTION:
                    return "Unique.Meta.Report.Report, Unique.CUtil";
                case (byte)SystemMetadataCategory.RECORD_LAYOUT:
                    return "Unique.Meta.Record.Layout, Unique.CUtil";
                case (byte)SystemMetadataCategory.FILE_MAINTENACE:
                    return "";
                case (byte)SystemMetadataCategory.TRIGGER:
                    return "Unique.Meta.BaseRule.RuleDefinition, Unique.CUtil";
                case (byte)SystemMetadataCategory.DELETE_RENAME_MANIFEST:
                    return "Unique.Meta.DBSchema.SchemaDeleteRenameList, Unique.CUtil";
                case (byte)SystemMetadataCategory.CUSTOM_UI:
                    return "Unique.Meta.Record.CustomUILayout, Unique.CUtil";
                case (byte)SystemMetadataCategory.SETTINGS_MAINTENANCE:
                    return "";
                case (byte)SystemMetadataCategory.RECORD_LAYOUT_WEB:
                    return "Unique.Meta.Record.CairsWebLayout, Unique.CUtil";
                case (byte)SystemMetadataCategory.WALLY_TRANSLATION:
                    return "";
                case (byte)SystemMetadataCategory.INTERFACE_SCHEDULE:
                    return "";
                case (byte)SystemMetadataCategory.ACTION:
                    return "Unique.Meta.Action.ActionMetadata, Unique.CUtil";
                case (byte)SystemMetadataCategory.RECORD_TYPE:
                    return "";
                case (byte)SystemMetadataCategory.EMAIL_SIGNATURE:
                    return "";
                case (byte)SystemMetadataCategory.RECORD_FORM_PROPERTY:
                    return "";
                case (byte)SystemMetadataCategory.DOCUMENT_LAYOUT:
                    return "";
                case (byte)SystemMetadataCategory.RECORD_LAYOUT_CAIRS_7:
                    return "Unique.Meta.Record.Cairs7RecordLayout, Unique.CUtil";
                case (byte)SystemMetadataCategory.UNCATEGORIZED:
                    return "";
                default:
                    return string.Empty;
            }
        }
    }
}
