/*
 * Returns SetTypeVirtualButtonFeature column names from SchemaDef, either bare or prefixed with
 * the table name and a dot. Each Fn method reads its Fd constant through the static import.
 * SchemaDef.TableOrViewName is qualified because, within this class, the bare name is the
 * TableOrViewName method.
 */
namespace Unique.DTO.Table.SetTypeVirtualButtonFeature {
    using static Unique.DTO.Table.SetTypeVirtualButtonFeature.SchemaDef;
    
    public class SchemaName {
        
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        public string FnVirtualButtonGUID(bool includeTableName = false) {
            var name = FdVirtualButtonGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// FnCodeGUID(true) returns SetTypeVirtualButtonFeature.CodeGUID; by default it returns
        /// CodeGUID, unquoted.
        /// </summary>
        public string FnCodeGUID(bool includeTableName = false) {
            var name = FdCodeGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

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
