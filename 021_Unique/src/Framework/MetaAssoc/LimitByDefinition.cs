using System.Collections.Generic;
using Unique.Meta.Security;
using UserMainDef = Unique.DTO.Table.UserMain.SchemaDef;
using ProfileWorkCenterAssocDef = Unique.DTO.Table.ProfileWorkCenterAssoc.SchemaDef;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>
    /// The security limits the program knows, which menu views name by key
    /// (SecurityMenuLimitAssociation.LimitBySecurityKey) and the metadata tool writes as
    /// LimitByMetadata items: by ownership (the view's user field is the user) and by work center
    /// (the view's work center field is one of the work centers of the user's profiles).
    /// </summary>
    public class LimitByDefinition
    {
        public LimitByDefinition()
        {
            LimitByOwnership = new LimitByMetadata
            {
                Key = "LimitByOwnership",
                Caption = "Limit by Ownership",
                Description = "Shows only the records that belong to the user (created by or sent to him).",
                UserValueTableName = UserMainDef.TableOrViewName,
                UserValueFieldName = UserMainDef.FdGUID,
                LinkFieldName = string.Empty
            };

            LimitByWorkCenter = new LimitByMetadata
            {
                Key = "LimitByWorkCenter",
                Caption = "Limit by Work Center",
                Description = "Shows only the records of the work centers the user's profiles are assigned to.",
                UserValueTableName = ProfileWorkCenterAssocDef.TableOrViewName,
                UserValueFieldName = ProfileWorkCenterAssocDef.FdWorkCenterGUID,
                LinkFieldName = ProfileWorkCenterAssocDef.FdProfileGUID,
                LinkIsProfile = true
            };

            DefinitionList = new List<LimitByMetadata> { LimitByOwnership, LimitByWorkCenter };
        }

        public LimitByMetadata LimitByOwnership { get; private set; }

        public LimitByMetadata LimitByWorkCenter { get; private set; }

        /// <summary>Every limit above, in the order the tool writes them.</summary>
        public List<LimitByMetadata> DefinitionList { get; private set; }
    }
}
