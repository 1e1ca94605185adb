/*
 * Maps one row of the QTel5000TimeOfDay table to a plain object. Each property is tied to a
 * SchemaDef column name through two parallel attributes: Column from the program's own DTO layer
 * and Column from the NPoco alias. Both attributes read the same constant, so they cannot drift
 * apart.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.QTel5000TimeOfDay.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.QTel5000TimeOfDay
{
    #region DTO

    /// <summary>
    /// The NPoco table and key names here are string literals rather than SchemaDef constants. A
    /// rename of the table or its key column has to be made here as well as in SchemaDef.
    /// </summary>
    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("QTel5000TimeOfDay")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdQTel5000MainGUID)]
        [NPoco.Column(SchemaDef.FdQTel5000MainGUID)]
        public Guid QTel5000MainGUID { get; set; }

        /// <summary>
        /// The table number, end flag and rate step columns are held as raw strings, and nothing
        /// here parses or checks their contents.
        /// </summary>
        [Column(SchemaDef.FdTimeofDayTableNumber)]
        [NPoco.Column(SchemaDef.FdTimeofDayTableNumber)]
        public String TimeofDayTableNumber { get; set; }

        [Column(SchemaDef.FdEndOfTableFlag)]
        [NPoco.Column(SchemaDef.FdEndOfTableFlag)]
        public String EndOfTableFlag { get; set; }

        [Column(SchemaDef.FdRateStepDataForWeekdays)]
        [NPoco.Column(SchemaDef.FdRateStepDataForWeekdays)]
        public String RateStepDataForWeekdays { get; set; }

        [Column(SchemaDef.FdRateStepDataForSaturday)]
        [NPoco.Column(SchemaDef.FdRateStepDataForSaturday)]
        public String RateStepDataForSaturday { get; set; }

        [Column(SchemaDef.FdRateStepDataForSunday)]
        [NPoco.Column(SchemaDef.FdRateStepDataForSunday)]
        public String RateStepDataForSunday { get; set; }

        [Column(SchemaDef.FdRateStepDataForHolidays)]
        [NPoco.Column(SchemaDef.FdRateStepDataForHolidays)]
        public String RateStepDataForHolidays { get; set; }

        [Column(SchemaDef.FdEffectiveDate)]
        [NPoco.Column(SchemaDef.FdEffectiveDate)]
        public DateTime EffectiveDate { get; set; }

        public DTOBasic Copy()
        {
            // MemberwiseClone copies every property into a new object. All properties are Guids,
            // immutable strings or a DateTime, so editing the copy leaves the source row
            // unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

}
