/*
 * Maps one row of the Segment table, keyed by GUID and linked to a circuit through CircuitGUID.
 * Each mapped property carries a matching NPoco Column attribute and reflection ColumnAttribute.
 * The class-level PrimaryKey names the same GUID column that the property-level marker tags. The
 * class implements IDTODeleteDTO and IDTOBase, and Copy yields a separate instance that can be
 * edited without touching the loaded row.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Segment
{

    // Table:Segment
    [Unique.Lib.NPoco.TableName("Segment")]
    [Unique.Lib.NPoco.PrimaryKey("GUID" )]  //There should be a field with the same attribute of ColumnAttribute
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("Segment")]
    [ Unique.Lib.NPoco.ExplicitColumns ]
    [Serializable]
    public class DTOBasic:IDTODeleteDTO, Unique.CoreBase.DTO.IDTOBase 
    {
        /// <summary>
        /// This is non-nullable, so a row built in code without setting it carries Guid.Empty.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [PrimaryKey]
        public System.Guid GUID { set; get; }
        
        /// <summary>
        /// CircuitGUID is a non-nullable Guid, while OrganizationGUID, SubscriberGUID and TCOGuid
        /// below are nullable and can be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("CircuitGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CircuitGUID")]
        public System.Guid CircuitGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Number")]
        public System.Int16? SegmentNumber { set; get; }
        
        [Unique.Lib.NPoco.Column("Local_Circuit_ID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Local_Circuit_ID")]
        public System.String LocalCircuitID { set; get; }
        
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        public System.Guid? OrganizationGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
        public System.Guid? SubscriberGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("TCOGuid")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")]
        public System.Guid? TCOGuid { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Description")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Description")]
        public System.String SegmentDescription { set; get; }
        
        [Unique.Lib.NPoco.Column("Bandwidth")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Bandwidth")]
        public System.String Bandwidth { set; get; }
        
        /// <summary>
        /// The five miscellaneous columns are plain strings with numbered names, and the digit in
        /// each property name matches the suffix in its column name.
        /// </summary>
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Miscellaneous_1")]
        public System.String SegmentMiscellaneous1 { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Miscellaneous_2")]
        public System.String SegmentMiscellaneous2 { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Miscellaneous_3")]
        public System.String SegmentMiscellaneous3 { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Miscellaneous_4")]
        public System.String SegmentMiscellaneous4 { set; get; }
        
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Segment_Miscellaneous_5")]
        public System.String SegmentMiscellaneous5 { set; get; }
        
        /// <summary>
        /// This is an Int64?, so a missing gain is null rather than 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("DB_Gain")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DB_Gain")]
        public System.Int64? DBGain { set; get; }
        

        /// <summary>
        /// MemberwiseClone copies each field, and the fields are value types, nullables or
        /// immutable strings, so the copy shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
