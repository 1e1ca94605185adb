// Stand-in for the help list of the QTel 5000 call pricing engine: the codes of the rate tables in a
// QTel rate data file and what each means (019 QTelCallDataRateMappingHelpControl).
// Why it stays: it belongs to the QTel 5000 pricing engine (CallPricingStandIns.cs), whose rating rules
// and rate codes appear nowhere in the repository (the help control's XAML is an empty grid in the
// first commit too), so the list has no entries.
using System.Collections.Generic;

namespace Unique.Framework.CallRecord.QTelPricing
{
    /// <summary>
    /// Stand-in: one rate table code of a QTel 5000 rate data file with its description.
    /// </summary>
    public class QTel5000RateTableCodeHelp
    {
        public string Code { get; set; }
        public string Description { get; set; }

        /// <summary>
        /// The rate table codes the QTel 5000 call pricing knows; empty, as that engine is not part of
        /// this build.
        /// </summary>
        public static List<QTel5000RateTableCodeHelp> BuildHelpList()
        {
            return new List<QTel5000RateTableCodeHelp>();
        }
    }
}
