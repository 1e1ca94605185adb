/*
 * Returns SetTypeGroupAllowedHardFeature column names from SchemaDef, bare by default or prefixed
 * with the table name and a dot when includeTableName is true. SchemaDef.TableOrViewName is
 * qualified because, inside this class, the bare name means the TableOrViewName method.
 */
namespace Unique.DTO.Table.SetTypeGroupAllowedHardFeature {
    using static Unique.DTO.Table.SetTypeGroupAllowedHardFeature.SchemaDef;
    
    public class SchemaName {
        
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        public string FnSetTypeBySwitchGUID(bool includeTableName = false) {
            var name = FdSetTypeBySwitchGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// The column is spelled CodeGuid here, with lowercase uid, and FnCodeGuid returns it in
        /// that form.
        /// </summary>
        public string FnCodeGuid(bool includeTableName = false) {
            var name = FdCodeGuid;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// FnAllowAsActivator(true) returns SetTypeGroupAllowedHardFeature.Allow_As_Activator;
        /// without the argument it returns Allow_As_Activator, unquoted.
        /// </summary>
        public string FnAllowAsActivator(bool includeTableName = false) {
            var name = FdAllowAsActivator;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnAllowAsIndicator(bool includeTableName = false) {
            var name = FdAllowAsIndicator;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

    }

}
