/*
 * Turns the SchemaDef constants into column names for queries, either bare or prefixed with the
 * table name and a dot. The static import lets each method read its Fd constant unqualified.
 * SchemaDef.TableOrViewName stays qualified because, inside this class, the bare name means the
 * TableOrViewName method.
 */
namespace Unique.DTO.Table.SetTemplateBtnFeatureDecision {
    using static Unique.DTO.Table.SetTemplateBtnFeatureDecision.SchemaDef;
    
    public class SchemaName {
        
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName true, FnGUID returns SetTemplateBtnFeatureDecision.GUID; with the
        /// default false it returns GUID. The names come back without quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var name = FdGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnSetTemplateBtnFeatureGUID(bool includeTableName = false) {
            var name = FdSetTemplateBtnFeatureGUID;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnDecisionFieldName(bool includeTableName = false) {
            var name = FdDecisionFieldName;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

        public string FnDecisionValueSelected(bool includeTableName = false) {
            var name = FdDecisionValueSelected;
            if ((includeTableName == true)) {
                name = string.Concat((SchemaDef.TableOrViewName + ("." + name)));
            }
            return name;
        }

    }

}
