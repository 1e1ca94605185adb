/*
 * Maps one row of the AS5300ConnectivityView view onto a serializable object. A row holds location
 * details such as building, floor, room and jack, together with owner name and switch fields. Each
 * property carries two Column attributes, one for the NPoco mapper and one for the reflection
 * utility. Both attributes read their names from SchemaDef in this namespace, so one constant
 * drives both. Copy returns a detached duplicate of a row.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.AS5300ConnectivityView
{
    /// <summary>
    /// ExplicitColumns limits NPoco to properties marked with its Column attribute; a property
    /// without one is neither read nor written by that mapper.
    /// </summary>
    [Serializable()]
    [TableName(AS5300ConnectivityView.SchemaDef.TableOrViewName)]
    [TableOrView(AS5300ConnectivityView.SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The only non-string property, and it backs GUIDField alongside IDTOBase; as a plain Guid
        /// it cannot hold null.
        /// </summary>
        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdDirectoryNumber)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// BuildingName and DirectoryBuildingName bind to separate columns, Building_Name and
        /// Directory_Building_Name, and neither is derived from the other here.
        /// </summary>
        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdBuildingName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdBuildingName)]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdDirectoryBuildingName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdDirectoryBuildingName)]
        public string DirectoryBuildingName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdAlternateLocation)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdAlternateLocation)]
        public string AlternateLocation { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdFloor)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdFloor)]
        public string Floor { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdRoom)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdRoom)]
        public string Room { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdJack)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdJack)]
        public string Jack { get; set; }

        /// <summary>
        /// The three Misc properties are plain strings with no format rule in this class; their
        /// columns differ only by the trailing digit 1, 2 or 3.
        /// </summary>
        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc1)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc1)]
        public string ConnectivityMisc1 { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc2)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc2)]
        public string ConnectivityMisc2 { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc3)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdConnectivityMisc3)]
        public string ConnectivityMisc3 { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdDomain)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdDomain)]
        public string Domain { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdType)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdType)]
        public string Type { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdLastName)]
        public string LastName { get; set; }

        /// <summary>
        /// Declared last but mapped by column name, so the order of properties has no effect on
        /// which column fills which property.
        /// </summary>
        [Unique.Lib.NPoco.Column(AS5300ConnectivityView.SchemaDef.FdSwitchName)]
        [Unique.Utilities.DTO.Reflection.Column(AS5300ConnectivityView.SchemaDef.FdSwitchName)]
        public string SwitchName { get; set; }

        /// <summary>
        /// A shallow MemberwiseClone; all fields are strings or a Guid, so changes to the copy
        /// never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
