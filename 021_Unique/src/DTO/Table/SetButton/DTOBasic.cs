/*
 * Maps one SetButton row to an object. Each property carries the same column name in two attribute
 * sets, Unique.Utilities.DTO.Reflection and Unique.Lib.NPoco, and both sets mark GUID as the
 * primary key.
 */
using System;

namespace Unique.DTO.Table.SetButton {
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SetButton")]
    [Unique.Lib.NPoco.TableName("SetButton")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        [Unique.Lib.NPoco.Column("SetGUID")]
        public Guid SetGUID { get; set; }
    
        /// <summary>
        /// The three byte columns use underscored database names such as Button_Number, which
        /// differ from the property names. SchemaDef and SchemaName use the database spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public byte ButtonType { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
        [Unique.Lib.NPoco.Column("Button_Channel")]
        public byte ButtonChannel { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every field here is a Guid or a byte, so the copy
        /// holds its own values.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic) MemberwiseClone();
    }
}
