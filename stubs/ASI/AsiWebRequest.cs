// Stand-in for the outside ASI web service client library (Unique.ASI), which runs switch scripts
// through the script web service; that library is not in the first commit. The request record
// work (load, status) is done here against the CAIRS database; the call to the web service
// itself cannot be made and reports so.
using System;
using Unique.Lib.Model.Display;
using ProcessStatus = Unique.DTO.Table.SwitchRequest.ProcessStatus;

namespace Unique.ASI
{
    /// <summary>
    /// One on-demand switch script request, bound to its SwitchRequest row.
    /// </summary>
    public class AsiWebRequest
    {
        /// <summary>The switch sync log the request reports into; Guid.Empty when it is no sync request.</summary>
        public Guid syncLogGuid;

        /// <summary>The SwitchRequest row of the request.</summary>
        public SwitchRequest Request { get; private set; }

        private AsiWebRequest(SwitchRequest request)
        {
            Request = request;
        }

        /// <summary>
        /// Binds to the SwitchRequest row with the given GUID; throws when there is none.
        /// </summary>
        public static AsiWebRequest OnDemandRequest(Guid requestId)
        {
            SwitchRequest request = CairsDBRecord<SwitchRequest>.FirstOrDefault("WHERE GUID = @0", requestId);
            if (request == null)
                throw new ArgumentException("No switch request " + requestId + " exists.", nameof(requestId));
            return new AsiWebRequest(request);
        }

        /// <summary>Stores the given status on the request row.</summary>
        public void UpdateRequestStatus(ProcessStatus status)
        {
            Request.Status = (byte)status;
            Request.Save();
        }

        /// <summary>
        /// Sends the request to the script web service. The stand-in has no web service to call,
        /// so it throws; callers then mark the request as failed.
        /// </summary>
        public Models.ScriptReturnData DoRequest(bool waitForScript)
        {
            throw new InvalidOperationException("The ASI script web service client is not available (stand-in library); switch request "
                + Request.GUID + " was not sent.");
        }
    }
}
