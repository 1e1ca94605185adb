/*
 * Maps one row of the BillingFundedProgramImportTemplateMain table onto a serializable object.
 * Each property carries two column attributes, one for the project's reflection layer and one for
 * NPoco, and both take the column name from a SchemaDef constant, so the two mappings cannot drift
 * apart. Copy returns a shallow clone.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingFundedProgramImportTemplateMain {
    #region DTOBasic 
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID"),NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {

        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        
        [Column(SchemaDef.FdTemplateName)]
        [NPoco.Column(SchemaDef.FdTemplateName)]
        public string TemplateName {get; set;}
        
        [Column(SchemaDef.FdImportType)]
        [NPoco.Column(SchemaDef.FdImportType)]
        public byte ImportType {get; set;}
        
        [Column(SchemaDef.FdModelFilePath)]
        [NPoco.Column(SchemaDef.FdModelFilePath)]
        public string ModelFilePath {get; set;}
        
        [Column(SchemaDef.FdRowsBeforeHeader)]
        [NPoco.Column(SchemaDef.FdRowsBeforeHeader)]
        public byte? RowsBeforeHeader {get; set;}
        
        [Column(SchemaDef.FdDisabled)]
        [NPoco.Column(SchemaDef.FdDisabled)]
        public bool Disabled {get; set;}
        
        [Column(SchemaDef.FdSheetNumber)]
        [NPoco.Column(SchemaDef.FdSheetNumber)]
        public short? SheetNumber {get; set;}
        

        /// <summary>
        /// Shallow copies class memeber values to other DTO and 
        /// returns dest DTO reference
        /// </summary>
        public DTOBasic Copy() {
            // MemberwiseClone copies every property's backing value. All members here are value
            // types or immutable strings, so setting a property on the copy never changes the
            // original.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
    #endregion DTOBasic
}
