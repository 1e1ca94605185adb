/*
 * Maps rows of the As5300PhoneBookLookup view onto DTOBasic objects. Every column name comes from
 * the SchemaDef constants of the same namespace, so the project's reflection Column attribute and
 * the NPoco Column attribute on each property name the same column. Query gives typed access to
 * these rows through CommonQuery. Copy produces a separate DTOBasic for changes that must not
 * touch the original.
 */
#region Using Directives

using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.As5300PhoneBookLookup {
    /// <summary>
    /// This DTOBasic shares its name with the one in AS5300MenuList, and the two are told apart
    /// only by namespace. This namespace is spelled As5300 with a lowercase s, so code using both
    /// classes must qualify them.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField {
        #region Primary/Foreign Keys
        #endregion
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// SiteGUID, OrganizationGUID and BuildingGUID are nullable, while GUID is not. Only the
        /// row key therefore always holds a value in this object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPersonnel)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPersonnel)]
        public string Personnel { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
        public Guid? BuildingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRoom)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRoom)]
        public string Room { get; set; }
        /// <summary>
        /// A byte, so Publishing holds only values from 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishing)]
        public byte Publishing { get; set; }
        /// <summary>
        /// The five SetMisc strings map one-to-one onto the Set_Misc_1 to Set_Misc_5 columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc1)]
        public string SetMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc2)]
        public string SetMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc3)]
        public string SetMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc4)]
        public string SetMisc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetMisc5)]
        public string SetMisc5 { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. All properties are value types or strings, so the
        /// copy can be edited without changing the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query adds nothing to CommonQuery and only fixes its row type to this DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
}
