/*
 * Maps a metadata category code, held as a byte, to the assembly-qualified name of the class for
 * that category's definition, in the "type name, assembly name" form that Type.GetType accepts.
 * Categories without such a class return an empty string. Any byte that matches no case also
 * returns an empty string, so an empty result alone does not tell an unknown code from a known
 * one.
 */
using System;

namespace Unique.Meta.Def
{
	public class MetadataCategory
	{
        public static string GetMetadataCategoryType(byte category)
        {
            // Each case casts an enum member to byte, so every member listed needs a value from 0
            // to 255, distinct from the others, or the switch will not compile.
            switch (category)
            {
                case (byte)SystemMetadataCategory.Undefined:
                    return "";
                case (byte)SystemMetadataCategory.DbSchema:
                    return "Unique.Meta.DBSchema.RootDefinition, Unique.CUtil";
                case (byte)SystemMetadataCategory.Menu:
                    return "Unique.Meta.Menu.StandardMenuItem, Unique.CUtil";
                case (byte)SystemMetadataCategory.RecordTemplate:
                    return "Unique.Meta.Record.RecordTemplate, Unique.CUtil";
                case (byte)SystemMetadataCategory.Display:
                    return "Unique.Meta.Display.Standard, Unique.CUtil";
                case (byte)SystemMetadataCategory.Report:
                    return "Unique.Meta.Report.Report, Unique.CUtil";
                case (byte)SystemMetadataCategory.Translation:
                    return "Unique.Meta.DBSchema.FieldTranslation, Unique.CUtil";
                case (byte)SystemMetadataCategory.ProfileLimitAssoc:
                    return "Unique.Meta.Security.LimitByMetadata, Unique.CUtil";
                case (byte)SystemMetadataCategory.LDCONFIG:
                    return "";
                case (byte)SystemMetadataCategory.CustomReportDelivery:
                    return "Unique.Meta.Report.CustomReportDelivery, Unique.CUtil";
                case (byte)SystemMetadataCategory.ExternalIntegration:
                    return "Unique.Meta.Report.ExternalReportIntegration, Unique.CUtil";
                // Report and DropdownReport resolve to the same class, so the type name alone
                // cannot tell them apart.
                case (byte)SystemMetadataCategory.DropdownReport:
                    return "Unique.Meta.Report.Report, Unique.CUtil";
                case (byte)SystemMetadataCategory.RecordLayout:
                    return "Unique.Meta.Record.Layout, Unique.CUtil";
                case (byte)SystemMetadataCategory.FILE_MAINTENACE:
                    return "";
                case (byte)SystemMetadataCategory.DataRule:
                    return "Unique.Meta.BaseRule.RuleDefinition, Unique.CUtil";
                case (byte)SystemMetadataCategory.SchemaDeleteRenameList:
                    return "Unique.Meta.DBSchema.SchemaDeleteRenameList, Unique.CUtil";
                case (byte)SystemMetadataCategory.CustomUILayout:
                    return "Unique.Meta.Record.CustomUILayout, Unique.CUtil";
                // SETTINGS_MAINTENANCE is in EnumList.ActiveCategories yet maps to an empty
                // string. Cairs7RecordLayout, further down, has a class but is not in that list.
                case (byte)SystemMetadataCategory.SETTINGS_MAINTENANCE:
                    return "";
                case (byte)SystemMetadataCategory.CairsWebLayout:
                    return "Unique.Meta.Record.CairsWebLayout, Unique.CUtil";
                case (byte)SystemMetadataCategory.WALLY_TRANSLATION:
                    return "";
                case (byte)SystemMetadataCategory.INTERFACE_SCHEDULE:
                    return "";
                case (byte)SystemMetadataCategory.Action:
                    return "Unique.Meta.Action.ActionMetadata, Unique.CUtil";
                case (byte)SystemMetadataCategory.RECORD_TYPE:
                    return "";
                case (byte)SystemMetadataCategory.EMAIL_SIGNATURE:
                    return "";
                case (byte)SystemMetadataCategory.RECORD_FORM_PROPERTY:
                    return "";
                case (byte)SystemMetadataCategory.DOCUMENT_LAYOUT:
                    return "";
                case (byte)SystemMetadataCategory.Cairs7RecordLayout:
                    return "Unique.Meta.Record.Cairs7RecordLayout, Unique.CUtil";
                case (byte)SystemMetadataCategory.UNCATEGORIZED:
                    return "";
                default:
                    return string.Empty;
            }
        }
    }
}
