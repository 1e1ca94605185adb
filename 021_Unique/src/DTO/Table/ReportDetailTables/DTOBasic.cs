/*
 * Maps one ReportDetailTables row to a serializable object of two Guid and two string columns,
 * taking every name from SchemaDef; Copy makes a shallow duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportDetailTables
{
    /// <summary>
    /// ExplicitColumns limits mapping to properties with NPoco.Column, so unmarked additions are
    /// ignored by NPoco.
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

        [Column(SchemaDef.FdReportDetailGUID)]
        [NPoco.Column(SchemaDef.FdReportDetailGUID)]
        public Guid ReportDetailGUID { get; set; }

        [Column(SchemaDef.FdTable)]
        [NPoco.Column(SchemaDef.FdTable)]
        public string Table { get; set; }

        [Column(SchemaDef.FdDisplayName)]
        [NPoco.Column(SchemaDef.FdDisplayName)]
        public string DisplayName { get; set; }

        /// <summary>
        /// Every field is a Guid or an immutable string, so changes to the copy never reach the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
