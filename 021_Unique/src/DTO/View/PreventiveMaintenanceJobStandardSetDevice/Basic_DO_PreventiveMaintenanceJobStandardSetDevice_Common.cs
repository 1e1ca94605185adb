/*
 * Describes the PreventiveMaintenanceJobStandardSetDevice view's column names twice: SchemaDef
 * holds them as const strings, and SchemaName returns them from methods that can prefix the view
 * name for use in joined queries. The two classes keep separate copies of every literal and
 * neither reads the other. Renaming a column therefore means editing both classes here and the
 * matching Column attributes in DTOBasic. The constants follow the same order as the properties of
 * DTOBasic, with VersionStamp last.
 */
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobStandardSetDevice
{
	  /// <summary>
	  /// Only constants live here; the empty constructor gives instances no state, so callers read
	  /// the names through the type, as in SchemaDef.FdGUID.
	  /// </summary>
	  public class SchemaDef {
        public const string TableOrViewName = "PreventiveMaintenanceJobStandardSetDevice";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdStandardSetMiscellaneous1 = "Standard_Set_Miscellaneous_1";
        public const string FdStandardSetMiscellaneous2 = "Standard_Set_Miscellaneous_2";
        public const string FdStandardSetMiscellaneous3 = "Standard_Set_Miscellaneous_3";
        public const string FdStandardSetMiscellaneous4 = "Standard_Set_Miscellaneous_4";
        public const string FdStandardSetMiscellaneous5 = "Standard_Set_Miscellaneous_5";
        /// <summary>
        /// VersionStamp appears here like any other column; DTOBasic, not this class, marks it as a
        /// not-updateable row version.
        /// </summary>
        public const string FdVersionStamp = "VersionStamp";

		    public SchemaDef() {
        }
	  }

	  /// <summary>
	  /// Has one instance method per column, each returning the bare column name or, when asked,
	  /// the name qualified with the view name. The class holds no fields, so any instance gives
	  /// the same results.
	  /// </summary>
	  public class SchemaName {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, which is also the prefix used by
        /// every method below, with no quoting or brackets.
        /// </summary>
        public string TableOrViewName()  {
            return "PreventiveMaintenanceJobStandardSetDevice";
        }

        /// <summary>
        /// Defaults to the bare name, so FnPreventiveMaintenanceJobGUID() gives
        /// "PreventiveMaintenanceJobGUID" while FnPreventiveMaintenanceJobGUID(true) gives
        /// "PreventiveMaintenanceJobStandardSetDevice.PreventiveMaintenanceJobGUID".
        /// </summary>
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)  {
            string fieldName = "PreventiveMaintenanceJobGUID";
            if (includeTableName){
                // The prefix and the name are joined with one dot and no quoting, so each part
                // reaches the SQL text exactly as written here.
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnSetTypeName(bool includeTableName = false)  {
            string fieldName = "Set_Type_Name";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnSwitchName(bool includeTableName = false)  {
            string fieldName = "Switch_Name";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// GUID is a column name shared by every view in this namespace family, so the qualified
        /// form "PreventiveMaintenanceJobStandardSetDevice.GUID" is what keeps it apart in a join.
        /// </summary>
        public string FnGUID(bool includeTableName = false)  {
            string fieldName = "GUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)  {
            string fieldName = "SwitchGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnStandardSetTemplateGUID(bool includeTableName = false)  {
            string fieldName = "StandardSetTemplateGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnSetTypeGUID(bool includeTableName = false)  {
            string fieldName = "SetTypeGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Set_Device_Identifier is returned as written, keeping its underscores, unlike the
        /// DTOBasic property SetDeviceIdentifier; SQL text needs this column form, not the property
        /// name.
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)  {
            string fieldName = "Set_Device_Identifier";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)  {
            string fieldName = "SiteGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)  {
            string fieldName = "OrganizationGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Each numbered miscellaneous column has its own method and there is no overload taking
        /// the number, so FnStandardSetMiscellaneous3() must be called by name to get
        /// "Standard_Set_Miscellaneous_3".
        /// </summary>
        public string FnStandardSetMiscellaneous1(bool includeTableName = false)  {
            string fieldName = "Standard_Set_Miscellaneous_1";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnStandardSetMiscellaneous2(bool includeTableName = false)  {
            string fieldName = "Standard_Set_Miscellaneous_2";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnStandardSetMiscellaneous3(bool includeTableName = false)  {
            string fieldName = "Standard_Set_Miscellaneous_3";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnStandardSetMiscellaneous4(bool includeTableName = false)  {
            string fieldName = "Standard_Set_Miscellaneous_4";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        public string FnStandardSetMiscellaneous5(bool includeTableName = false)  {
            string fieldName = "Standard_Set_Miscellaneous_5";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Yields "VersionStamp" or "PreventiveMaintenanceJobStandardSetDevice.VersionStamp" in the
        /// same way as the other methods; it does nothing different for the row-version column in
        /// DTOBasic.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)  {
            string fieldName = "VersionStamp";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetDevice." + fieldName;
            }
            return fieldName;
        }

    }
}
