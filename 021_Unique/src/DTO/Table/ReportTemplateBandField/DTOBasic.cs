/*
 * Maps one ReportTemplateBandField row to a serializable object with two Guids, name and caption
 * strings, a short Position and a Visible flag, named via SchemaDef; Copy gives a shallow
 * duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportTemplateBandField
{
    /// <summary>
    /// ExplicitColumns maps only properties marked NPoco.Column.
    /// </summary>
    [TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdReportTemplateBandGUID)]
        [NPoco.Column(SchemaDef.FdReportTemplateBandGUID)]
        public Guid ReportTemplateBandGUID { get; set; }

        [Column(SchemaDef.FdFieldName)]
        [NPoco.Column(SchemaDef.FdFieldName)]
        public string FieldName { get; set; }

        /// <summary>
        /// Position is a short, so it runs from -32768 to 32767.
        /// </summary>
        [Column(SchemaDef.FdPosition)]
        [NPoco.Column(SchemaDef.FdPosition)]
        public short Position { get; set; }

        [Column(SchemaDef.FdCaption)]
        [NPoco.Column(SchemaDef.FdCaption)]
        public string Caption { get; set; }

        [Column(SchemaDef.FdVisible)]
        [NPoco.Column(SchemaDef.FdVisible)]
        public bool Visible { get; set; }

        /// <summary>
        /// All fields are value types or immutable strings, so the copy can be edited apart from
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
