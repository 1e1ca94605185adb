/*
 * Maps one ReportTemplate row to a serializable object with a Guid key, five string columns and a
 * byte ReportType, all named through SchemaDef; Copy returns a shallow duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ReportTemplate
{
    /// <summary>
    /// ExplicitColumns maps only properties marked NPoco.Column, so a new column needs that
    /// attribute.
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

        /// <summary>
        /// The property is ReportName but the column is "Report_Name", so raw SQL text has to use
        /// the SchemaDef value.
        /// </summary>
        [Column(SchemaDef.FdReportName)]
        [NPoco.Column(SchemaDef.FdReportName)]
        public string ReportName { get; set; }

        [Column(SchemaDef.FdHeadingText)]
        [NPoco.Column(SchemaDef.FdHeadingText)]
        public string HeadingText { get; set; }

        [Column(SchemaDef.FdPrimaryActionKey)]
        [NPoco.Column(SchemaDef.FdPrimaryActionKey)]
        public string PrimaryActionKey { get; set; }

        [Column(SchemaDef.FdMenuKey)]
        [NPoco.Column(SchemaDef.FdMenuKey)]
        public string MenuKey { get; set; }

        [Column(SchemaDef.FdViewKey)]
        [NPoco.Column(SchemaDef.FdViewKey)]
        public string ViewKey { get; set; }

        /// <summary>
        /// A byte holds only 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdReportType)]
        [NPoco.Column(SchemaDef.FdReportType)]
        public byte ReportType { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
