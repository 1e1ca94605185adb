/*
 * Builds column names for SetTemplateButtonFeature queries from the SchemaDef constants, either
 * bare or as TableName.Column. Each Fn method reads its Fd constant, which the static import makes
 * reachable without qualification, and prepends the table name and a dot only when asked.
 * SchemaDef.TableOrViewName is written out in full because, inside this class, the bare name
 * resolves to the TableOrViewName method.
 */
namespace Unique.DTO.Table.SetTemplateButtonFeature {
    using static Unique.DTO.Table.SetTemplateButtonFeature.SchemaDef;
    
    public class SchemaName {
        
        /// <summary>
        /// Returns the table name alone, the same text every Fn method uses as its prefix.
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

        public string FnSetTemplateGUID(bool includeTableName = false) {
            var name = FdSetTemplateGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnSetTypeVirtualButtonGUID(bool includeTableName = false) {
            var name = FdSetTypeVirtualButtonGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnFeatureGUID(bool includeTableName = false) {
            var name = FdFeatureGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        /// <summary>
        /// FnInstanceNumber() returns Instance_Number, and FnInstanceNumber(true) returns
        /// SetTemplateButtonFeature.Instance_Number, with no quoting or brackets added.
        /// </summary>
        public string FnInstanceNumber(bool includeTableName = false) {
            var name = FdInstanceNumber;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnActivator(bool includeTableName = false) {
            var name = FdActivator;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnIndicator(bool includeTableName = false) {
            var name = FdIndicator;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

    }

}
