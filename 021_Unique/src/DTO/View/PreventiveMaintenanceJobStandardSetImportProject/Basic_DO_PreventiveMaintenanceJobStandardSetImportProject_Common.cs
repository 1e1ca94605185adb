/*
 * Names the PreventiveMaintenanceJobStandardSetImportProject view and its eight columns, once as
 * SchemaDef constants and once through SchemaName methods that can qualify a name with the view
 * name. Neither class reads the other, so each literal is kept twice. A renamed column must change
 * in both classes and in the Column attributes of DTOBasic.
 */
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobStandardSetImportProject
{
	  /// <summary>
	  /// Constants only; as const values they are copied into callers when those callers are built.
	  /// </summary>
	  public class SchemaDef {
        public const string TableOrViewName = "PreventiveMaintenanceJobStandardSetImportProject";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdSwitchName = "Switch_Name";
        public const string FdGUID = "GUID";
        public const string FdImportProjectIdentifier = "Import_Project_Identifier";
        public const string FdImportType = "Import_Type";
        public const string FdExistingRecordAction = "Existing_Record_Action";
        /// <summary>
        /// Import_Project_Creation_Date_Time maps to a DateTime in DTOBasic; only its name is held
        /// here.
        /// </summary>
        public const string FdImportProjectCreationDateTime = "Import_Project_Creation_Date_Time";
        public const string FdImportProcessNotes = "Import_Process_Notes";

		    public SchemaDef() {
        }
	  }

	  /// <summary>
	  /// Has no fields, so every instance returns the same strings. With includeTableName left
	  /// false a method returns the bare column; with true it prefixes the view name and a dot.
	  /// </summary>
	  public class SchemaName {
        public string TableOrViewName()  {
            return "PreventiveMaintenanceJobStandardSetImportProject";
        }

        /// <summary>
        /// FnPreventiveMaintenanceJobGUID(true) gives
        /// "PreventiveMaintenanceJobStandardSetImportProject.PreventiveMaintenanceJobGUID"; the
        /// prefix is the same string TableOrViewName returns.
        /// </summary>
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)  {
            string fieldName = "PreventiveMaintenanceJobGUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        public string FnSwitchName(bool includeTableName = false)  {
            string fieldName = "Switch_Name";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// The qualified form "PreventiveMaintenanceJobStandardSetImportProject.GUID" keeps this
        /// GUID apart from other views' GUID columns in a joined query.
        /// </summary>
        public string FnGUID(bool includeTableName = false)  {
            string fieldName = "GUID";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        public string FnImportProjectIdentifier(bool includeTableName = false)  {
            string fieldName = "Import_Project_Identifier";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        public string FnImportType(bool includeTableName = false)  {
            string fieldName = "Import_Type";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        public string FnExistingRecordAction(bool includeTableName = false)  {
            string fieldName = "Existing_Record_Action";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        public string FnImportProjectCreationDateTime(bool includeTableName = false)  {
            string fieldName = "Import_Project_Creation_Date_Time";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Like every method here, it adds no quoting; the view name and column reach SQL text
        /// exactly as written.
        /// </summary>
        public string FnImportProcessNotes(bool includeTableName = false)  {
            string fieldName = "Import_Process_Notes";
            if (includeTableName){
                fieldName = "PreventiveMaintenanceJobStandardSetImportProject." + fieldName;
            }
            return fieldName;
        }

    }
}
