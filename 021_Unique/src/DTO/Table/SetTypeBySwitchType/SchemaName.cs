/*
 * Produces column names for SetTypeBySwitchType queries from SchemaDef, either bare or qualified
 * as table dot column. Each Fn method takes its Fd constant, reachable unqualified through the
 * static import, and adds the table prefix only when includeTableName is true.
 * SchemaDef.TableOrViewName is qualified because, in this class, the bare name refers to the
 * TableOrViewName method.
 */
namespace Unique.DTO.Table.SetTypeBySwitchType {
    using static Unique.DTO.Table.SetTypeBySwitchType.SchemaDef;
    
    public class SchemaName {
        
        /// <summary>
        /// Returns the same table name that each Fn method uses as its prefix.
        /// </summary>
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false) {
            var name = FdGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnSetTypeGUID(bool includeTableName = false) {
            var name = FdSetTypeGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnSwitchType(bool includeTableName = false) {
            var name = FdSwitchType;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// FnSetProtocol() returns Set_Protocol, the column name with its underscore, and
        /// FnSetProtocol(true) returns SetTypeBySwitchType.Set_Protocol. Nothing is quoted.
        /// </summary>
        public string FnSetProtocol(bool includeTableName = false) {
            var name = FdSetProtocol;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnSetVersion(bool includeTableName = false) {
            var name = FdSetVersion;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnExpansionModuleGUID(bool includeTableName = false) {
            var name = FdExpansionModuleGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// FnExpansionModuleCount(true) returns SetTypeBySwitchType.Expansion_Module_Count.
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false) {
            var name = FdExpansionModuleCount;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

    }

}
