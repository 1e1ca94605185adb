/*
 * Decides a switch option string for a standard set device and manages the reports linked to each
 * option through SwitchSpecificDef rows, each pairing a SwitchOption with a report MetadataKey.
 * The public FetchSwitchInfo derives the option from the device's switch type and Cisco
 * associations, then loads each linked report through ReportLibrary. Saving stores the report
 * first and inserts a link row under the key of the returned config. Deleting removes the report
 * and the link rows with its key. Both save and delete then reload the list for the option carried
 * in the SaveReportPack rather than recomputing it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Framework.Security.Model;
using Unique.Framework.Security;
using Unique.Meta.Def;
using Unique.Lib.Connections;
using Unique.Meta.Ops;
using Unique.Meta.SystemLibrary;

namespace Unique.Meta.Custom
{
    using Report;

    public class SwitchInfoLibrary
    {
        public const string CISCO_GATEWAY = "Cisco Gateway";
        public const string CISCO_CTI = "Cisco CTI";
        public const string CISCO_REGULAR = "Cisco Regular";
        public const string CISCO_DEVICE_MOBILITY = "Cisco Device Mobility";

        public static SwitchInfo FetchSwitchInfo(string standardSetDeviceGUID)
        {
            SwitchInfo switchInfo = new SwitchInfo();

            switchInfo.SwitchOption = DetermineOption(standardSetDeviceGUID);
            switchInfo.Reports = FetchReports(switchInfo.SwitchOption);

            return switchInfo;
        }

        /// <summary>
        /// Used after a save or delete. It takes the option from the pack instead of querying the
        /// device.
        /// </summary>
        private static SwitchInfo FetchSwitchInfo(SaveReportPack saveReportPack)
        {
            SwitchInfo switchInfo = new SwitchInfo();

            switchInfo.SwitchOption = saveReportPack.SwitchOption;
            switchInfo.Reports = FetchReports(saveReportPack.SwitchOption);

            return switchInfo;
        }

        /// <summary>
        /// Report is replaced by the config that SaveReport returns, so the link row gets that
        /// config's key. Each call inserts a new link row.
        /// </summary>
        public static SwitchInfo SaveReportForSwitch(SaveReportPack saveReportPack, UserPrivileges userPrivs)
        {
            FullReportConfig fullReportConfig = Unique.Meta.SystemLibrary.ReportLibrary.SaveReport(saveReportPack.Report, userPrivs);
            saveReportPack.Report = fullReportConfig;

            return SaveReportToSchema(saveReportPack);
        }

        /// <summary>
        /// The key comes from the pack's report. Link rows with that key are removed under every
        /// option, not only the pack's.
        /// </summary>
        public static SwitchInfo DeleteReportForSwitch(SaveReportPack saveReportPack)
        {
            Unique.Meta.SystemLibrary.ReportLibrary.DeleteReport(saveReportPack.Report.Standard.Key);
            DeleteReportFromSchema(saveReportPack.Report.Standard.Key);

            return FetchSwitchInfo(saveReportPack);
        }

        private static void DeleteReportFromSchema(string metadataKey)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            sql.Append("delete SwitchSpecificDef");
            sql.Append("where MetadataKey = @0", metadataKey);

            db.Execute(sql);
        }

        private static List<string> FetchMetadataKeysFromSchema(string switchOption)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            sql.Append("select MetadataKey");
            sql.Append("from SwitchSpecificDef");
            sql.Append("where SwitchOption = @0", switchOption);

            List<string> keys = db.Fetch<string>(sql);

            return keys;
        }

        /// <summary>
        /// Makes one FetchReport call per key, in the order the query returns the keys. An option
        /// without link rows gives an empty list.
        /// </summary>
        private static List<FullReportConfig> FetchReports(string switchOption)
        {
            List<string> reportKeys = FetchMetadataKeysFromSchema(switchOption);
            List<FullReportConfig> fullReports = new List<FullReportConfig>();

            foreach (string key in reportKeys)
            {
                FullReportConfig fullReport = Unique.Meta.SystemLibrary.ReportLibrary.FetchReport(key);
                fullReports.Add(fullReport);
            }

            return fullReports;
        }

        private static SwitchInfo SaveReportToSchema(SaveReportPack saveReportPack)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            // The link row gets its own new GUID, and SwitchOption and MetadataKey come from the
            // pack.
            Guid newGuid = Guid.NewGuid();

            sql.Append("insert into SwitchSpecificDef (GUID, SwitchOption, MetadataKey)");
            sql.Append("values (@0, @1, @2)", newGuid, saveReportPack.SwitchOption, saveReportPack.Report.Standard.Key);

            db.Execute(sql);

            return FetchSwitchInfo(saveReportPack);
        }

        /// <summary>
        /// Gateway membership is checked before the CTI route point, so a type-9 device with both
        /// returns CISCO_GATEWAY, and one with neither returns CISCO_REGULAR. Any other type
        /// returns its number as text, so 4 becomes "4".
        /// </summary>
        private static string DetermineOption(string standardSetDeviceGUID)
        {
            DetermineSwitchType switchTypeBreakdown = FetchSwitchType(standardSetDeviceGUID);

            if (switchTypeBreakdown.Switch_Type == 9) //cisco
            {
                if (switchTypeBreakdown.GatewayMemberGUID.HasValue)
                {
                    return CISCO_GATEWAY;
                }
                else if (switchTypeBreakdown.CtiGUID.HasValue)
                {
                    return CISCO_CTI;
                }
                else
                    return CISCO_REGULAR;
            }
            else
            {
                return switchTypeBreakdown.Switch_Type.ToString();
            }
        }

        /// <summary>
        /// The left joins keep the device row when it has no Cisco phone association, leaving the
        /// three GUIDs null. The Switch join is inner, so the device must reference a Switch row to
        /// be found.
        /// </summary>
        private static DetermineSwitchType FetchSwitchType(string standardSetDeviceGUID)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            sql.Append("select s.Switch_Type, cp.GUID as CiscoPhoneGUID, cgm.GUID as GatewayMemberGUID, ccrp.GUID as CtiGUID");
            sql.Append("from StandardSetDevice ssd");
            sql.Append("join Switch s on ssd.SwitchGUID = s.GUID");
            sql.Append("left join StandardSetCiscoPhoneAssoc sscpa on ssd.GUID = sscpa.StandardSetDeviceGUID");
            sql.Append("left join CiscoPhone cp on sscpa.CiscoPhoneGuid = cp.GUID");
            sql.Append("left join Cisco_Gateway_Member cgm on cp.GatewayMemberGuid = cgm.GUID");
            sql.Append("left join CiscoCtiRoutePoint ccrp on sscpa.CiscoCtiGuid = ccrp.GUID");
            sql.Append("where ssd.GUID = @0", standardSetDeviceGUID);

            DetermineSwitchType determineSwitchType = db.Single<DetermineSwitchType>(sql);

            return determineSwitchType;
        }
    }

    /// <summary>
    /// Result row of FetchSwitchType. Each nullable GUID is null when its left join finds nothing.
    /// </summary>
    public class DetermineSwitchType
    {
        public byte Switch_Type { get; set; }
        public Guid? CiscoPhoneGUID { get; set; }
        public Guid? GatewayMemberGUID { get; set; }
        public Guid? CtiGUID { get; set; }
    }

    public class SwitchInfo
    {
        public string SwitchOption { get; set; }
        public List<FullReportConfig> Reports { get; set; }
    }

    /// <summary>
    /// Input for save and delete: the option whose report list is returned, and the report config
    /// that is saved or whose key is deleted.
    /// </summary>
    public class SaveReportPack
    {
        public string SwitchOption { get; set; }
        public FullReportConfig Report { get; set; }
    }
}
