/*
 * Maps one OfficeHuntGroup row to an object keyed by GUID, carrying the site and switch
 * identifiers plus a name and a description. Every property names its column twice, once for each
 * attribute namespace, through the same SchemaDef constant, so renaming a column means changing
 * one constant. Copy returns a shallow MemberwiseClone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OfficeHuntGroup
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// This is a non-nullable Guid, so an unset value is Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOfficeHuntName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOfficeHuntName)]
        public string OfficeHuntName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
        public string Description { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
