/*
 * Maps one row of the ActiveSwitchFeatures view, a GUID and a feature name, onto a serializable
 * object whose Column attributes take their names from SchemaDef.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ActiveSwitchFeatures
{
    [Serializable()]
    [TableName(ActiveSwitchFeatures.SchemaDef.TableOrViewName)]
    [TableOrView(ActiveSwitchFeatures.SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column(ActiveSwitchFeatures.SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveSwitchFeatures.SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column(ActiveSwitchFeatures.SchemaDef.FdFeatureName)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveSwitchFeatures.SchemaDef.FdFeatureName)]
        public string FeatureName { get; set; }

        /// <summary>
        /// Both fields are of immutable types, so the shallow MemberwiseClone copy is fully
        /// separate from the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
