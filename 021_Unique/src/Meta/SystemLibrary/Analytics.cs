using System;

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
}
