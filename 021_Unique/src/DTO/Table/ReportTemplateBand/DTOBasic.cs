/*
 * Maps one ReportTemplateBand row to a serializable object holding Guid keys, band index and
 * caption, search and sort strings, a flag and a binary InitialLoadModel, all named through
 * SchemaDef. Copy returns a shallow duplicate, which for this type shares the byte array with the
 * original.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportTemplateBand
{
    /// <summary>
    /// ExplicitColumns maps only properties carrying NPoco.Column.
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

        [Column(SchemaDef.FdReportTemplateGUID)]
        [NPoco.Column(SchemaDef.FdReportTemplateGUID)]
        public Guid ReportTemplateGUID { get; set; }

        /// <summary>
        /// BandIndex is a byte, so it ranges from 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdBandIndex)]
        [NPoco.Column(SchemaDef.FdBandIndex)]
        public byte BandIndex { get; set; }

        [Column(SchemaDef.FdBandCaption)]
        [NPoco.Column(SchemaDef.FdBandCaption)]
        public string BandCaption { get; set; }

        /// <summary>
        /// This is nullable, so a band row may store no ParentBandGUID value at all.
        /// </summary>
        [Column(SchemaDef.FdParentBandGUID)]
        [NPoco.Column(SchemaDef.FdParentBandGUID)]
        public Guid? ParentBandGUID { get; set; }

        [Column(SchemaDef.FdActionKey)]
        [NPoco.Column(SchemaDef.FdActionKey)]
        public string ActionKey { get; set; }

        [Column(SchemaDef.FdTableName)]
        [NPoco.Column(SchemaDef.FdTableName)]
        public string TableName { get; set; }

        [Column(SchemaDef.FdSearchText)]
        [NPoco.Column(SchemaDef.FdSearchText)]
        public string SearchText { get; set; }

        [Column(SchemaDef.FdSortOrder)]
        [NPoco.Column(SchemaDef.FdSortOrder)]
        public string SortOrder { get; set; }

        [Column(SchemaDef.FdSearchByChildBand)]
        [NPoco.Column(SchemaDef.FdSearchByChildBand)]
        public bool SearchByChildBand { get; set; }

        [Column(SchemaDef.FdInitialLoadModel)]
        [NPoco.Column(SchemaDef.FdInitialLoadModel)]
        public byte[] InitialLoadModel { get; set; }

        /// <summary>
        /// Arrays are reference types. After Copy, both objects point at the same InitialLoadModel
        /// array, so changing its bytes shows in both.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
