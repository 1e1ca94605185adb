/*
 * Maps one row of the BulkImportProjectCircuitDefault table to a plain object. Each public
 * property carries two column attributes: one for the reflection layer in
 * Unique.Utilities.DTO.Reflection and one for NPoco. Both take their column names from SchemaDef
 * constants, so both mappings read the same names, and renaming a column means editing SchemaDef
 * only. Copy gives a duplicate whose property changes never reach the original.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BulkImportProjectCircuitDefault
{
    /// <summary>
    /// The table name is written as "" + constant + "", which joins to exactly
    /// SchemaDef.TableOrViewName. Attribute arguments must be compile-time constants, which is why
    /// SchemaDef uses const fields. NPoco.ExplicitColumns makes NPoco map only properties that
    /// carry NPoco.Column, so a new property without that attribute is ignored by NPoco reads and
    /// writes.
    /// </summary>
    [Serializable()]
    [TableOrView("" + SchemaDef.TableOrViewName + "")]
    [NPoco.TableName("" + SchemaDef.TableOrViewName + "")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the key for both mappings: [PrimaryKey] here for the reflection layer, and
        /// NPoco.PrimaryKey on the class for NPoco. The class attribute names the column with the
        /// literal "GUID" rather than SchemaDef.FdGUID, so the two must be changed together.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }


        /// <summary>
        /// Non-nullable, unlike the other Guid columns, so it always carries a value; an object
        /// created without setting it holds Guid.Empty.
        /// </summary>
        [Column(SchemaDef.FdBulkImportProjectGUID)]
        [NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
        public Guid BulkImportProjectGUID { get; set; }


        /// <summary>
        /// Nullable Guid columns like this one map null to and from a database NULL.
        /// </summary>
        [Column(SchemaDef.FdCircuitTypeGUID)]
        [NPoco.Column(SchemaDef.FdCircuitTypeGUID)]
        public Guid? CircuitTypeGUID { get; set; }


        [Column(SchemaDef.FdSiteGUID)]
        [NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }


        [Column(SchemaDef.FdOrganizationGUID)]
        [NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }


        [Column(SchemaDef.FdSubscriberGUID)]
        [NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }


        [Column(SchemaDef.FdTCOGuid)]
        [NPoco.Column(SchemaDef.FdTCOGuid)]
        public Guid? TCOGuid { get; set; }


        /// <summary>
        /// Property and column names differ here: CircuitDescription maps to the column
        /// Circuit_Description, so SQL written by hand must use the SchemaDef name, not the
        /// property name.
        /// </summary>
        [Column(SchemaDef.FdCircuitDescription)]
        [NPoco.Column(SchemaDef.FdCircuitDescription)]
        public string CircuitDescription { get; set; }


        /// <summary>
        /// short? limits the value to -32768..32767, and null stands for NULL.
        /// </summary>
        [Column(SchemaDef.FdDefaultNeededPaths)]
        [NPoco.Column(SchemaDef.FdDefaultNeededPaths)]
        public short? DefaultNeededPaths { get; set; }


        [Column(SchemaDef.FdTroubleRestorationPriority)]
        [NPoco.Column(SchemaDef.FdTroubleRestorationPriority)]
        public string TroubleRestorationPriority { get; set; }


        [Column(SchemaDef.FdBandwidth)]
        [NPoco.Column(SchemaDef.FdBandwidth)]
        public string Bandwidth { get; set; }


        /// <summary>
        /// bool? gives three states: true, false, and null for a NULL column.
        /// </summary>
        [Column(SchemaDef.FdOfficial)]
        [NPoco.Column(SchemaDef.FdOfficial)]
        public bool? Official { get; set; }


        /// <summary>
        /// Forty string columns follow the same pattern, CircuitMisc1 to CircuitMisc40, each
        /// CircuitMiscN mapped to SchemaDef.FdCircuitMiscN.
        /// </summary>
        [Column(SchemaDef.FdCircuitMisc1)]
        [NPoco.Column(SchemaDef.FdCircuitMisc1)]
        public string CircuitMisc1 { get; set; }


        [Column(SchemaDef.FdCircuitMisc2)]
        [NPoco.Column(SchemaDef.FdCircuitMisc2)]
        public string CircuitMisc2 { get; set; }


        [Column(SchemaDef.FdCircuitMisc3)]
        [NPoco.Column(SchemaDef.FdCircuitMisc3)]
        public string CircuitMisc3 { get; set; }


        [Column(SchemaDef.FdCircuitMisc4)]
        [NPoco.Column(SchemaDef.FdCircuitMisc4)]
        public string CircuitMisc4 { get; set; }


        [Column(SchemaDef.FdCircuitMisc5)]
        [NPoco.Column(SchemaDef.FdCircuitMisc5)]
        public string CircuitMisc5 { get; set; }


        [Column(SchemaDef.FdCircuitMisc6)]
        [NPoco.Column(SchemaDef.FdCircuitMisc6)]
        public string CircuitMisc6 { get; set; }


        [Column(SchemaDef.FdCircuitMisc7)]
        [NPoco.Column(SchemaDef.FdCircuitMisc7)]
        public string CircuitMisc7 { get; set; }


        [Column(SchemaDef.FdCircuitMisc8)]
        [NPoco.Column(SchemaDef.FdCircuitMisc8)]
        public string CircuitMisc8 { get; set; }


        [Column(SchemaDef.FdCircuitMisc9)]
        [NPoco.Column(SchemaDef.FdCircuitMisc9)]
        public string CircuitMisc9 { get; set; }


        [Column(SchemaDef.FdCircuitMisc10)]
        [NPoco.Column(SchemaDef.FdCircuitMisc10)]
        public string CircuitMisc10 { get; set; }


        [Column(SchemaDef.FdCircuitMisc11)]
        [NPoco.Column(SchemaDef.FdCircuitMisc11)]
        public string CircuitMisc11 { get; set; }


        [Column(SchemaDef.FdCircuitMisc12)]
        [NPoco.Column(SchemaDef.FdCircuitMisc12)]
        public string CircuitMisc12 { get; set; }


        [Column(SchemaDef.FdCircuitMisc13)]
        [NPoco.Column(SchemaDef.FdCircuitMisc13)]
        public string CircuitMisc13 { get; set; }


        [Column(SchemaDef.FdCircuitMisc14)]
        [NPoco.Column(SchemaDef.FdCircuitMisc14)]
        public string CircuitMisc14 { get; set; }


        [Column(SchemaDef.FdCircuitMisc15)]
        [NPoco.Column(SchemaDef.FdCircuitMisc15)]
        public string CircuitMisc15 { get; set; }


        [Column(SchemaDef.FdCircuitMisc16)]
        [NPoco.Column(SchemaDef.FdCircuitMisc16)]
        public string CircuitMisc16 { get; set; }


        [Column(SchemaDef.FdCircuitMisc17)]
        [NPoco.Column(SchemaDef.FdCircuitMisc17)]
        public string CircuitMisc17 { get; set; }


        [Column(SchemaDef.FdCircuitMisc18)]
        [NPoco.Column(SchemaDef.FdCircuitMisc18)]
        public string CircuitMisc18 { get; set; }


        [Column(SchemaDef.FdCircuitMisc19)]
        [NPoco.Column(SchemaDef.FdCircuitMisc19)]
        public string CircuitMisc19 { get; set; }


        [Column(SchemaDef.FdCircuitMisc20)]
        [NPoco.Column(SchemaDef.FdCircuitMisc20)]
        public string CircuitMisc20 { get; set; }


        [Column(SchemaDef.FdCircuitMisc21)]
        [NPoco.Column(SchemaDef.FdCircuitMisc21)]
        public string CircuitMisc21 { get; set; }


        [Column(SchemaDef.FdCircuitMisc22)]
        [NPoco.Column(SchemaDef.FdCircuitMisc22)]
        public string CircuitMisc22 { get; set; }


        [Column(SchemaDef.FdCircuitMisc23)]
        [NPoco.Column(SchemaDef.FdCircuitMisc23)]
        public string CircuitMisc23 { get; set; }


        [Column(SchemaDef.FdCircuitMisc24)]
        [NPoco.Column(SchemaDef.FdCircuitMisc24)]
        public string CircuitMisc24 { get; set; }


        [Column(SchemaDef.FdCircuitMisc25)]
        [NPoco.Column(SchemaDef.FdCircuitMisc25)]
        public string CircuitMisc25 { get; set; }


        [Column(SchemaDef.FdCircuitMisc26)]
        [NPoco.Column(SchemaDef.FdCircuitMisc26)]
        public string CircuitMisc26 { get; set; }


        [Column(SchemaDef.FdCircuitMisc27)]
        [NPoco.Column(SchemaDef.FdCircuitMisc27)]
        public string CircuitMisc27 { get; set; }


        [Column(SchemaDef.FdCircuitMisc28)]
        [NPoco.Column(SchemaDef.FdCircuitMisc28)]
        public string CircuitMisc28 { get; set; }


        [Column(SchemaDef.FdCircuitMisc29)]
        [NPoco.Column(SchemaDef.FdCircuitMisc29)]
        public string CircuitMisc29 { get; set; }


        [Column(SchemaDef.FdCircuitMisc30)]
        [NPoco.Column(SchemaDef.FdCircuitMisc30)]
        public string CircuitMisc30 { get; set; }


        [Column(SchemaDef.FdCircuitMisc31)]
        [NPoco.Column(SchemaDef.FdCircuitMisc31)]
        public string CircuitMisc31 { get; set; }


        [Column(SchemaDef.FdCircuitMisc32)]
        [NPoco.Column(SchemaDef.FdCircuitMisc32)]
        public string CircuitMisc32 { get; set; }


        [Column(SchemaDef.FdCircuitMisc33)]
        [NPoco.Column(SchemaDef.FdCircuitMisc33)]
        public string CircuitMisc33 { get; set; }


        [Column(SchemaDef.FdCircuitMisc34)]
        [NPoco.Column(SchemaDef.FdCircuitMisc34)]
        public string CircuitMisc34 { get; set; }


        [Column(SchemaDef.FdCircuitMisc35)]
        [NPoco.Column(SchemaDef.FdCircuitMisc35)]
        public string CircuitMisc35 { get; set; }


        [Column(SchemaDef.FdCircuitMisc36)]
        [NPoco.Column(SchemaDef.FdCircuitMisc36)]
        public string CircuitMisc36 { get; set; }


        [Column(SchemaDef.FdCircuitMisc37)]
        [NPoco.Column(SchemaDef.FdCircuitMisc37)]
        public string CircuitMisc37 { get; set; }


        [Column(SchemaDef.FdCircuitMisc38)]
        [NPoco.Column(SchemaDef.FdCircuitMisc38)]
        public string CircuitMisc38 { get; set; }


        [Column(SchemaDef.FdCircuitMisc39)]
        [NPoco.Column(SchemaDef.FdCircuitMisc39)]
        public string CircuitMisc39 { get; set; }


        [Column(SchemaDef.FdCircuitMisc40)]
        [NPoco.Column(SchemaDef.FdCircuitMisc40)]
        public string CircuitMisc40 { get; set; }


        [Column(SchemaDef.FdNotes)]
        [NPoco.Column(SchemaDef.FdNotes)]
        public string Notes { get; set; }

        /// <summary>
        /// shallow copy
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies every auto-property backing field. Guid, short? and bool? are
            // value types and are copied outright. Strings are shared but immutable, so setting a
            // property on the copy never changes the original. A mutable reference-typed property
            // added later would be shared between both objects.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

}
