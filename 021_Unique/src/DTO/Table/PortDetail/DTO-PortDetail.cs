/*
 * Describes the PortDetail table in three parallel forms that must agree: SchemaDef holds the
 * table and column names as constants, SchemaName builds the same column names at run time, and
 * DTOBasic maps one row onto properties through two sets of column attributes. A column name
 * appears as a literal in each of the three places, so renaming a column means changing every
 * copy. Otherwise the mapping layers that read the attributes and the callers that build names
 * from SchemaDef or SchemaName point at different columns. The property names drop the underscores
 * used in the column names, for example PortName maps to "Port_Name".
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoAttr = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortDetail
{
    /// <summary>
    /// Compile-time column names, usable where a constant is required such as attribute arguments
    /// or switch labels. Each value matches the string in the Column attributes on DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "PortDetail";
        
        public const string FdGUID = "GUID";
        
        public const string FdPortGroupGUID = "PortGroupGUID";
        
        public const string FdPortName = "Port_Name";
        
        public const string FdCardType = "Card_Type";
        
        public const string FdCardName = "Card_Name";
        
        public const string FdStartOption = "Start_Option";
        
        public const string FdBad = "Bad";
        
        public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
        
        public const string FdReusable = "Reusable";
        
        public const string FdDoNotSync = "Do_Not_Sync";
        
        public const string FdChannel = "Channel";
        
        public const string FdNotes = "Notes";
    }

    public class SchemaName
    {
        /// <summary>
        /// Instance methods rather than static ones, so a caller needs a SchemaName object.
        /// FnPortName() returns "Port_Name" and FnPortName(true) returns "PortDetail.Port_Name";
        /// the qualified form is for statements where another table has a column of the same name.
        /// </summary>
        public string TableOrViewName() => "PortDetail";

        public string FnGUID(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "GUID";
        public string FnPortGroupGUID(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "PortGroupGUID";
        public string FnPortName(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Port_Name";
        public string FnCardType(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Card_Type";
        public string FnCardName(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Card_Name";
        public string FnStartOption(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Start_Option";
        public string FnBad(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Bad";
        public string FnMultiModeServiceType(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Multi_Mode_Service_Type";
        public string FnReusable(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Reusable";
        public string FnDoNotSync(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Do_Not_Sync";
        public string FnChannel(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Channel";
        public string FnNotes(bool includeTableName = false) => ( includeTableName ? "PortDetail." : "" ) + "Notes";
    }

    /// <summary>
    /// The class carries both the DtoReflection attributes and the NPoco ones, so two mapping
    /// layers read this type; the table name and the primary-key column are stated once for each
    /// and must stay equal. Under NPoco's ExplicitColumns convention only properties with an NPoco
    /// Column attribute are mapped, so a new property without one is not read or written.
    /// </summary>
    [Serializable]
    [TableOrView( "PortDetail" )]

    [TableName( "PortDetail" )]

    [NPocoAttr.PrimaryKey( "GUID" )]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column( "GUID" )]
        [NPocoAttr.Column( "GUID" )]
        public Guid GUID { get; set; }
        
        [DtoReflection.Column( "PortGroupGUID" )]
        [NPocoAttr.Column( "PortGroupGUID" )]
        public Guid PortGroupGUID { get; set; }
        
        [DtoReflection.Column( "Port_Name" )]
        [NPocoAttr.Column( "Port_Name" )]
        public string PortName { get; set; }
        
        /// <summary>
        /// The byte properties hold values from 0 to 255.
        /// </summary>
        [DtoReflection.Column( "Card_Type" )]
        [NPocoAttr.Column( "Card_Type" )]
        public byte CardType { get; set; }
        
        [DtoReflection.Column( "Card_Name" )]
        [NPocoAttr.Column( "Card_Name" )]
        public string CardName { get; set; }
        
        [DtoReflection.Column( "Start_Option" )]
        [NPocoAttr.Column( "Start_Option" )]
        public byte StartOption { get; set; }
        
        [DtoReflection.Column( "Bad" )]
        [NPocoAttr.Column( "Bad" )]
        public bool Bad { get; set; }
        
        [DtoReflection.Column( "Multi_Mode_Service_Type" )]
        [NPocoAttr.Column( "Multi_Mode_Service_Type" )]
        public byte MultiModeServiceType { get; set; }
        
        [DtoReflection.Column( "Reusable" )]
        [NPocoAttr.Column( "Reusable" )]
        public bool Reusable { get; set; }
        
        [DtoReflection.Column( "Do_Not_Sync" )]
        [NPocoAttr.Column( "Do_Not_Sync" )]
        public bool DoNotSync { get; set; }
        
        [DtoReflection.Column( "Channel" )]
        [NPocoAttr.Column( "Channel" )]
        public string Channel { get; set; }
        
        [DtoReflection.Column( "Notes" )]
        [NPocoAttr.Column( "Notes" )]
        public string Notes { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every property here is a value type (Guid,
        /// byte, bool) or an immutable string. Changing a property on the copy therefore never
        /// changes the original, and the copy keeps the same GUID.
        /// </summary>
        public DTOBasic Copy() => ( DTOBasic ) this.MemberwiseClone();
    }
}
