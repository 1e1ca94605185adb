/*
 * Post-change repair that regenerates item IDs for all equipment service records by calling the
 * framework routine that does this. OnlyAfter keeps it out of the pre-change list, and because it
 * is not AlwaysRun it is chosen only when the stored version compares below 4.0.14.21399 or fails
 * the version-number check.
 */
using System;
using System.Data.SqlClient;
using JALREREN.DL;
using Unique.CAIRS.Common.Schema;
using Unique.Meta.Util;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DTOCore;
using Unique.DTO.Utilities;
using Unique.Utilities.DataDictionary;
using Unique.Meta.DBSchema;
using Unique.DBCommandTools;
using Unique.Lib.Model.Display;
using Unique.Utilities.Search;

namespace Unique.CAIRS.Repairs.v213xx
{
    public class UpdateEquipmentServiceItemID : BaseConvertData
    {
        public override String NeededVersion { get { return "4.0.14.21399"; } }
        public override String ConversionName { get { return "Update Equipment Service Item ID"; } }
        public override Boolean SkipThisConversion { get { return false; } }
        public override IClsConvertData.RunBeforeOption RunBeforeSetting { get { return IClsConvertData.RunBeforeOption.OnlyAfter; } }

        public override void RunConversion(IConvertDataParams @params)
        {
            Framework.EquipmentService.RegenerateItemIDforAllRecords.RunConversion(true);
        }
    }
}
