/*
 * Maps one OperatorDSN row to an object keyed by GUID. It holds listing text, location, links to
 * state, country and region, three flags and a per-minute rate. Every property pairs a
 * Unique.Utilities.DTO.Reflection column attribute with a Unique.Lib.NPoco one over the same
 * SchemaDef constant, and the class-level attributes name the table and the key the same way.
 * Compare checks exactly these fifteen properties, so any new property needs a matching line
 * there. Copy returns a shallow clone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OperatorDSN
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the key under both attribute sets and matches the class-level Unique.Lib.NPoco
        /// PrimaryKey.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDSNListing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDSNListing)]
        public string DSNListing { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdKeyword)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdKeyword)]
        public string Keyword { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCity)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCity)]
        public string City { get; set; }

        /// <summary>
        /// StateGUID, CountryGUID and RegionGUID are nullable, so a record can leave any of them
        /// unset; GUID itself cannot be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStateGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStateGUID)]
        public Guid? StateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCommercialExchange)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCommercialExchange)]
        public string CommercialExchange { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDSNTelephone)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDSNTelephone)]
        public string DSNTelephone { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDSNOperatorNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDSNOperatorNumber)]
        public string DSNOperatorNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCountryGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCountryGUID)]
        public Guid? CountryGUID { get; set; }

        /// <summary>
        /// The three booleans are non-nullable flags, and each defaults to false on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIs4Wire)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdIs4Wire)]
        public bool Is4Wire { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishListing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishListing)]
        public bool PublishListing { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdProtectedRecord)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdProtectedRecord)]
        public bool ProtectedRecord { get; set; }

        /// <summary>
        /// Being a decimal?, the rate can be absent altogether, which is distinct from a rate of 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPerMinuteRate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPerMinuteRate)]
        public decimal? PerMinuteRate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRegionGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRegionGUID)]
        public Guid? RegionGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNotes)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNotes)]
        public string Notes { get; set; }

        /// <summary>
        /// MemberwiseClone copies the nullable values and shares the string references. Strings
        /// cannot change, so editing a string property on the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
