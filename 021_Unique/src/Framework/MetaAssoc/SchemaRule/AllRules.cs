using System.Collections.Generic;
using Unique.Meta.BaseRule;
using Unique.Meta.Def;
using Unique.Meta.Util;
using UserProfileAssocDef = Unique.DTO.Table.UserProfileAssoc.SchemaDef;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>The data rules of the schema.</summary>
    public static class SchemaRule
    {
        /// <summary>
        /// Every data rule the program defines, as the metadata tool writes them (each rule item
        /// followed by the association row that ties it to its table).
        /// </summary>
        public static class AllRules
        {
            /// <summary>The kind of rule that numbers a record after the highest number stored for its parent.</summary>
            public const string IncrementRuleKey = "Increment";

            /// <summary>
            /// All rules: a user's new profile association takes the precedence level after the
            /// highest one the user holds (UserProfileAssoc.PrecedenceLevel by UserGUID).
            /// </summary>
            public static RuleSet GetAllRules()
            {
                var result = new RuleSet();

                RuleDefinition precedence = RuleDefinition.NewRule(UserProfileAssocDef.TableOrViewName, IncrementRuleKey, UserProfileAssocDef.FdPrecedenceLevel,
                    "Next Precedence Level of the User's Profiles");
                precedence.Parameters["FieldName"] = UserProfileAssocDef.FdPrecedenceLevel;
                precedence.Parameters["ParentTable"] = UserProfileAssocDef.TableOrViewName;
                precedence.Parameters["QueryFieldName"] = UserProfileAssocDef.FdUserGUID;
                result.Rules.Add(precedence);

                return result;
            }

            /// <summary>
            /// Adds to the storage the association row that ties the rule to its table (parent:
            /// the table's schema key, child: the rule).
            /// </summary>
            public static void AddRuleAssoc(RuleDefinition rule, MetaJSONStorage storage)
            {
                var assoc = storage.NewAssocDTO(true);
                assoc.ParentCategory = (byte)SystemMetadataCategory.DbSchema;
                assoc.ParentKey = rule.SchemaKey;
                assoc.ChildCategory = (byte)SystemMetadataCategory.DataRule;
                assoc.ChildKey = rule.Key;
            }

            /// <summary>The rules and their associations as one metadata storage.</summary>
            public static MetaJSONStorage GenerateRuleMetadata()
            {
                MetaJSONStorage result = MetaJSONStorage.NewInit();
                foreach (RuleDefinition rule in GetAllRules().Rules)
                {
                    result.AddItem(rule);
                    AddRuleAssoc(rule, result);
                }
                return result;
            }
        }
    }
}
