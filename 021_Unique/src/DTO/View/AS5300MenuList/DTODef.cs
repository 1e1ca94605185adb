/*
 * Maps each row of the AS5300MenuList view onto a DTOBasic object, with one property per column,
 * and exposes a Query type for those rows. Each property carries two Column attributes: one read
 * by the project's reflection helpers and one by the NPoco-based mapper. Both attributes take
 * their column name from the SchemaDef constant of the same namespace, so the two mappings name
 * the same column. ExplicitColumns, following NPoco's convention, limits the mapper to properties
 * that carry a Column attribute. Copy returns a separate instance that can be edited without
 * changing the loaded one.
 */
#region Using Directives

using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.AS5300MenuList {
    /// <summary>
    /// Every property is a Guid, nullable Guid, string or byte, so all of them can be serialized.
    /// TableOrView and TableName both point at the same SchemaDef view name, and they must keep
    /// doing so for both attribute readers to target one view.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField {
        #region Primary/Foreign Keys
        #endregion
        /// <summary>
        /// GUID and SwitchGUID are declared non-nullable, so unlike OrganizationGUID they have no
        /// null state in this object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
        public string SwitchName { get; set; }
        /// <summary>
        /// Nullable, so a NULL OrganizationGUID column can be held as null here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserDirectoryNumber)]
        public string UserDirectoryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumberPlan)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumberPlan)]
        public string NumberPlan { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        public string FirstName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        public string LastName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEMailAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEMailAddress)]
        public string EMailAddress { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDomain)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDomain)]
        public string Domain { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdType)]
        public string Type { get; set; }
        /// <summary>
        /// The five AS5300Misc properties differ only in their trailing digit, 1 through 5. Each
        /// one maps to the matching AS5300_Misc_n column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Port)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Port)]
        public string AS5300Port { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300CallPickupGroup)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300CallPickupGroup)]
        public string AS5300CallPickupGroup { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Misc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc1)]
        public string AS5300Misc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Misc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc2)]
        public string AS5300Misc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Misc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc3)]
        public string AS5300Misc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Misc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc4)]
        public string AS5300Misc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAS5300Misc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc5)]
        public string AS5300Misc5 { get; set; }
        /// <summary>
        /// Publishing is a byte, so only values from 0 through 255 fit in it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishing)]
        public byte Publishing { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query declares no members of its own. All its behaviour comes from CommonQuery closed over
    /// this namespace's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
}
