// Stand-in for the bulk change engine's definitions (for each bulk change target: the table, the
// find query, the fields and the dependency lookups; and the dependency lookups shared by all
// targets). No part holds the engine; these members do no work.
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.Framework.BulkChange.Definition
{
    /// <summary>
    /// Stand-in: the bulk change engine is not part of this build; each member throws to say so.
    /// </summary>
    public class BulkChangeUtil
    {
        private const string NotInBuild = "The bulk change engine is not part of this build.";

        public BulkChangeDefinition BulkChangeDefinition(BulkChangeTargetType target)
        {
            throw new UniqueException(NotInBuild);
        }

        public Dictionary<string, DependencyFieldDefinition> GlobalDependencyFieldDefinition
        {
            get { throw new UniqueException(NotInBuild); }
        }
    }
}
