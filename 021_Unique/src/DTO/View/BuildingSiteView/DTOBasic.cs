/*
 * Maps the BuildingSiteView view to DTOBasic, a row holding a GUID, a building name, a site name
 * and a site GUID; Query inherits all its behaviour from CommonQuery. No SchemaDef or SchemaName
 * class is declared here, so the view and column names appear only in the attributes.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BuildingSiteView
{
    [Serializable]
    [TableOrView("BuildingSiteView")]
    [TableName("BuildingSiteView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Building_Name")]
        [Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column("Site")]
        [Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// Shallow copy; because all members are Guid or string values, nothing mutable is shared
        /// with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {

    }
}
