/*
 * Holds the import-template table name and each of its column names as constants, which the
 * attributes on DTOBasic read, and wraps them in SchemaName instance methods for code that builds
 * queries. Each SchemaName method returns the bare column name by default. When includeTableName
 * is true it puts the table name and a dot in front, so FnTemplateName(true) gives
 * "BillingFundedProgramImportTemplateMain.Template_Name". The column names differ from the
 * property names by their underscores, so query text must use these values and not the property
 * names.
 */
using static Unique.Utilities.Extensions;

namespace Unique.DTO.Table.BillingFundedProgramImportTemplateMain {
    #region SchemaDef 
    public class SchemaDef {

        /// <summary>
        /// Used as the table name in the DTOBasic attributes and as the prefix in every SchemaName
        /// method, so changing this value updates all of them at once.
        /// </summary>
        public const string TableOrViewName = "BillingFundedProgramImportTemplateMain";
        
        public const string FdGUID = "GUID";
        public const string FdTemplateName = "Template_Name";
        public const string FdImportType = "Import_Type";
        public const string FdModelFilePath = "Model_File_Path";
        public const string FdRowsBeforeHeader = "Rows_Before_Header";
        public const string FdDisabled = "Disabled";
        public const string FdSheetNumber = "Sheet_Number";

    }
    #endregion SchemaDef 

    #region SchemaName
    public class SchemaName {

        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        
        /// <summary>
        /// Returns "GUID", or "BillingFundedProgramImportTemplateMain.GUID" when includeTableName
        /// is true; no quoting or escaping is added.
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            string name = SchemaDef.FdGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnTemplateName(bool includeTableName=false) {
            string name = SchemaDef.FdTemplateName;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnImportType(bool includeTableName=false) {
            string name = SchemaDef.FdImportType;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnModelFilePath(bool includeTableName=false) {
            string name = SchemaDef.FdModelFilePath;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnRowsBeforeHeader(bool includeTableName=false) {
            string name = SchemaDef.FdRowsBeforeHeader;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnDisabled(bool includeTableName=false) {
            string name = SchemaDef.FdDisabled;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnSheetNumber(bool includeTableName=false) {
            string name = SchemaDef.FdSheetNumber;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }

    }
    #endregion SchemaName
}
