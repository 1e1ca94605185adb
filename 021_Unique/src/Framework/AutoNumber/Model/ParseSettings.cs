using System;
using Unique.Utilities.DTO.Reflection;

namespace Unique.Framework.AutoNumber.Model
{
    /// <summary>
    /// The stored auto-number settings of one component (an AutoNumberSchema row) with what a
    /// number is built from besides: the official billing cycle plan that sets the fiscal year.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.AutoNumberSchema.SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(Unique.DTO.Table.AutoNumberSchema.SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(Unique.DTO.Table.AutoNumberSchema.SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class ParseSettings : Unique.DTO.Table.AutoNumberSchema.DTOBasic
    {
        /// <summary>
        /// The mask a component without stored settings uses: the calendar year, then an
        /// increment that starts again each year.
        /// </summary>
        public const string DefaultMaskText = "{" + Parts.DatePart.PartKey + ":yyyy}-{" + Parts.CalendarYearIncrementPart.PartKey + ":00000}";

        public Unique.DTO.Table.AutoNumberSchema.Component AutoNumberType
        {
            get { return (Unique.DTO.Table.AutoNumberSchema.Component)this.Component; }
            set { this.Component = (int)value; }
        }

        /// <summary>
        /// True for settings that have no stored row yet (GetDefault), so saving them inserts one.
        /// </summary>
        public bool IsMissing { get; set; }

        public ClassicBilling.CyclePlan.Model.BillingCyclePlanModel OfficialBilling { get; set; }

        /// <summary>
        /// The settings of a component that has none stored: the default mask, not enabled, the
        /// increment starting at 1.
        /// </summary>
        public static ParseSettings GetDefault(Unique.DTO.Table.AutoNumberSchema.Component autoNumberType)
        {
            return new ParseSettings
            {
                GUID = Guid.NewGuid(),
                AutoNumberType = autoNumberType,
                Mask = DefaultMaskText,
                Enabled = false,
                CurrentIncrement = "1",
                ResetIncrementValue = 1,
                IsMissing = true
            };
        }
    }
}
