using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Circuit
{
    /// <summary>
    /// Maps one row of the Circuit table, with every column name taken from SchemaDef. Each
    /// property carries two parallel attribute sets: DTOReflection attributes for the in-house
    /// reflection layer, and NPoco attributes for the ORM. The two must be kept in step by hand.
    /// Because of ExplicitColumns, NPoco reads and writes only properties marked [Column], so a new
    /// property without that attribute is silently skipped on load and save. NPoco's composite key
    /// string is built by concatenation, for example "Circuit_Name" + "," + "SiteGUID" gives
    /// "Circuit_Name,SiteGUID". It must name the same two properties that carry
    /// DTOReflection.PrimaryKey below. GUID is a plain column and is not part of either key, so two
    /// rows may share a GUID as far as this mapping is concerned.
    /// </summary>
    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdCircuitName + ","+SchemaDef.FdSiteGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTODeleteDTO, IDTOBase
	{
		/// <summary>
		/// Getting A default Key
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
 		/// <summary>
		/// Getting A default Primary
		/// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdCircuitName)]
        [Column(SchemaDef.FdCircuitName)]
		public string CircuitName { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitTypeGUID)]
        [Column(SchemaDef.FdCircuitTypeGUID)]
		public Guid CircuitTypeGUID { get; set; }

 		/// <summary>
		/// Getting A default Primary
		/// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdOrganizationGUID)]
        [Column(SchemaDef.FdOrganizationGUID)]
		public Guid? OrganizationGUID { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdSubscriberGUID)]
        [Column(SchemaDef.FdSubscriberGUID)]
		public Guid? SubscriberGUID { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdTCOGuid)]
        [Column(SchemaDef.FdTCOGuid)]
		public Guid? TCOGuid { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitDescription)]
        [Column(SchemaDef.FdCircuitDescription)]
		public string CircuitDescription { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdDefaultNeededPaths)]
        [Column(SchemaDef.FdDefaultNeededPaths)]
		public short DefaultNeededPaths { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdTroubleRestorationPriority)]
        [Column(SchemaDef.FdTroubleRestorationPriority)]
		public string TroubleRestorationPriority { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdBandwidth)]
        [Column(SchemaDef.FdBandwidth)]
		public string Bandwidth { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc1)]
        [Column(SchemaDef.FdCircuitMisc1)]
		public string CircuitMisc1 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc2)]
        [Column(SchemaDef.FdCircuitMisc2)]
		public string CircuitMisc2 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc3)]
        [Column(SchemaDef.FdCircuitMisc3)]
		public string CircuitMisc3 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc4)]
        [Column(SchemaDef.FdCircuitMisc4)]
		public string CircuitMisc4 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc5)]
        [Column(SchemaDef.FdCircuitMisc5)]
		public string CircuitMisc5 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc6)]
        [Column(SchemaDef.FdCircuitMisc6)]
		public string CircuitMisc6 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc7)]
        [Column(SchemaDef.FdCircuitMisc7)]
		public string CircuitMisc7 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc8)]
        [Column(SchemaDef.FdCircuitMisc8)]
		public string CircuitMisc8 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc9)]
        [Column(SchemaDef.FdCircuitMisc9)]
		public string CircuitMisc9 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc10)]
        [Column(SchemaDef.FdCircuitMisc10)]
		public string CircuitMisc10 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdOfficial)]
        [Column(SchemaDef.FdOfficial)]
		public bool Official { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc11)]
        [Column(SchemaDef.FdCircuitMisc11)]
		public string CircuitMisc11 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc12)]
        [Column(SchemaDef.FdCircuitMisc12)]
		public string CircuitMisc12 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc13)]
        [Column(SchemaDef.FdCircuitMisc13)]
		public string CircuitMisc13 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc14)]
        [Column(SchemaDef.FdCircuitMisc14)]
		public string CircuitMisc14 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc15)]
        [Column(SchemaDef.FdCircuitMisc15)]
		public string CircuitMisc15 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc16)]
        [Column(SchemaDef.FdCircuitMisc16)]
		public string CircuitMisc16 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc17)]
        [Column(SchemaDef.FdCircuitMisc17)]
		public string CircuitMisc17 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc18)]
        [Column(SchemaDef.FdCircuitMisc18)]
		public string CircuitMisc18 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc19)]
        [Column(SchemaDef.FdCircuitMisc19)]
		public string CircuitMisc19 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc20)]
        [Column(SchemaDef.FdCircuitMisc20)]
		public string CircuitMisc20 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdNotes)]
        [Column(SchemaDef.FdNotes)]
		public string Notes { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc21)]
        [Column(SchemaDef.FdCircuitMisc21)]
		public string CircuitMisc21 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc22)]
        [Column(SchemaDef.FdCircuitMisc22)]
		public string CircuitMisc22 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc23)]
        [Column(SchemaDef.FdCircuitMisc23)]
		public string CircuitMisc23 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc24)]
        [Column(SchemaDef.FdCircuitMisc24)]
		public string CircuitMisc24 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc25)]
        [Column(SchemaDef.FdCircuitMisc25)]
		public string CircuitMisc25 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc26)]
        [Column(SchemaDef.FdCircuitMisc26)]
		public string CircuitMisc26 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc27)]
        [Column(SchemaDef.FdCircuitMisc27)]
		public string CircuitMisc27 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc28)]
        [Column(SchemaDef.FdCircuitMisc28)]
		public string CircuitMisc28 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc29)]
        [Column(SchemaDef.FdCircuitMisc29)]
		public string CircuitMisc29 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc30)]
        [Column(SchemaDef.FdCircuitMisc30)]
		public string CircuitMisc30 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc31)]
        [Column(SchemaDef.FdCircuitMisc31)]
		public string CircuitMisc31 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc32)]
        [Column(SchemaDef.FdCircuitMisc32)]
		public string CircuitMisc32 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc33)]
        [Column(SchemaDef.FdCircuitMisc33)]
		public string CircuitMisc33 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc34)]
        [Column(SchemaDef.FdCircuitMisc34)]
		public string CircuitMisc34 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc35)]
        [Column(SchemaDef.FdCircuitMisc35)]
		public string CircuitMisc35 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc36)]
        [Column(SchemaDef.FdCircuitMisc36)]
		public string CircuitMisc36 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc37)]
        [Column(SchemaDef.FdCircuitMisc37)]
		public string CircuitMisc37 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc38)]
        [Column(SchemaDef.FdCircuitMisc38)]
		public string CircuitMisc38 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc39)]
        [Column(SchemaDef.FdCircuitMisc39)]
		public string CircuitMisc39 { get; set; }
 		/// <summary>
		/// Getting A default Column
		/// </summary>
        [DTOReflection.Column(SchemaDef.FdCircuitMisc40)]
        [Column(SchemaDef.FdCircuitMisc40)]
		public string CircuitMisc40 { get; set; }

        /// <summary>
        /// Returns a second instance holding the same values, so a record can be edited while the
        /// original is kept for comparison or rollback.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property here is a string, Guid, Guid?,
            // short or bool, so no field can be changed through the copy in a way that shows in
            // the original. A mutable reference-type property added later would be shared by both
            // instances. The cast holds because MemberwiseClone keeps the runtime type of this.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
