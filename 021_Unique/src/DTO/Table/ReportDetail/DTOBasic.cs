/*
 * Maps one ReportDetail row to a serializable object whose table, key and column names all come
 * from SchemaDef constants, so renaming a column there updates both attribute sets; Copy returns a
 * shallow duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportDetail
{
    /// <summary>
    /// With ExplicitColumns, only NPoco.Column properties are mapped, so a new property needs both
    /// column attributes.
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

        [Column(SchemaDef.FdReportName)]
        [NPoco.Column(SchemaDef.FdReportName)]
        public string ReportName { get; set; }

        [Column(SchemaDef.FdSqlBody)]
        [NPoco.Column(SchemaDef.FdSqlBody)]
        public string SqlBody { get; set; }

        [Column(SchemaDef.FdSqlSelect)]
        [NPoco.Column(SchemaDef.FdSqlSelect)]
        public string SqlSelect { get; set; }

        [Column(SchemaDef.FdColumnDefs)]
        [NPoco.Column(SchemaDef.FdColumnDefs)]
        public string ColumnDefs { get; set; }

        /// <summary>
        /// Strings are immutable, so reassigning a property on the copy leaves the original
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
