using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Ionic.Zip;
using Newtonsoft.Json;
using Unique.Framework.Security.Model;
using Unique.Framework.SystemSetting;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Meta.Util;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Where the analytics of this installation are sent (the analytics service's address) and the
    /// customer they are sent for; the server hands it to the client's analytics window
    /// (SystemMetadataMain.SELECT.GetAnalyticInfo).
    /// </summary>
    public class AnalyticInfo
    {
        public string Url { get; set; }
        public AnalyticCustomer Customer { get; set; }

        /// <summary>The system setting that holds the analytics service's address.</summary>
        public const string UrlSetting = "Cairs Analytics Url";

        /// <summary>The system setting that names the customer of this installation.</summary>
        public const string CustomerNameSetting = "Customer Name";

        /// <summary>
        /// The analytics service's address (setting "Cairs Analytics Url") and the customer of this
        /// installation, known by the GUID of its "Customer Name" setting row.
        /// </summary>
        public static AnalyticInfo GetAnalyticInfo()
        {
            Guid customerGuid;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                customerGuid = db.Fetch<Guid>("SELECT GUID FROM SystemSettings WHERE Setting_Name = @0", CustomerNameSetting).FirstOrDefault();
            }
            return new AnalyticInfo
            {
                Url = LoadStandard.GetString(UrlSetting),
                Customer = new AnalyticCustomer { CustomerGuid = customerGuid }
            };
        }
    }

    /// <summary>The customer the analytics are sent for.</summary>
    public class AnalyticCustomer
    {
        public Guid CustomerGuid { get; set; }
    }

    /// <summary>
    /// A gathered analytics bundle (SystemMetadataMain.SELECT.GetAnalyticBundle, as JSON): the
    /// zipped data and the address of the service it is uploaded to.
    /// </summary>
    public class Analytics
    {
        public string Url { get; set; }
        public byte[] ZippedBundle { get; set; }
    }

    /// <summary>What the analytics service knows of the customer: its name and when a bundle was last sent.</summary>
    public class CustomerDetails
    {
        public string CustomerName { get; set; }
        public DateTime? DateCreated { get; set; }
    }

    /// <summary>The body uploaded to (or saved for) the analytics service: the zipped bundle only.</summary>
    public class ZippedData
    {
        public byte[] ZippedBundle { get; set; }
    }

    /// <summary>
    /// Gathers the analytics bundle of this installation: the data of the analytic reports (the
    /// reports under the "AnalyticReport" menu, "the reports exported by Cairs Analytics"), each as
    /// a JSON entry of a zip, with the customer's name and GUID.
    /// </summary>
    public static class CairsAnalytics
    {
        public const string AnalyticReportMenuKey = "AnalyticReport";

        public static Analytics GetCustomerAnalyticBundle(UserPrivileges coreUser, string customerName)
        {
            AnalyticInfo info = AnalyticInfo.GetAnalyticInfo();
            List<string> reportKeys;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                reportKeys = db.Fetch<string>("SELECT ChildKey FROM SystemMetadataAssociation WHERE ParentKey = @0 AND ChildCategory = @1 ORDER BY ChildKey",
                    AnalyticReportMenuKey, (byte)SystemMetadataCategory.Report).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            }

            using (var zip = new ZipFile())
            using (var output = new MemoryStream())
            {
                var customer = new { CustomerName = customerName, CustomerGuid = info.Customer.CustomerGuid, DateCreated = DateTime.Now };
                zip.AddEntry("Customer.json", JsonConvert.SerializeObject(customer));
                foreach (string reportKey in reportKeys)
                {
                    var row = MetaDB.LoadSingle(SystemMetadataCategory.Report, reportKey);
                    if (row == null) continue;
                    Report.Report report = Report.Report.DeserializeJSON(row.JSONStandard);
                    DataSet data = Report.Generator.LoadData(report, null, null, 0);
                    zip.AddEntry(reportKey + ".json", JsonConvert.SerializeObject(data));
                }
                zip.Save(output);
                return new Analytics { Url = info.Url, ZippedBundle = output.ToArray() };
            }
        }
    }
}
