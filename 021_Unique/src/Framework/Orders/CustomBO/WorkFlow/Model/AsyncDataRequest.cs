using System;
using Unique.CoreBase.Root;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// Asks the server for the lists a work flow loads only when the user opens them
    /// (WorkOrderMain.LIST.CustomBOLoadAsyncData). The request names the list under
    /// "AsyncDataType" and its owner under "GUID"; the reply carries the list under "Data".
    /// </summary>
    internal static class AsyncDataRequest
    {
        public const string ActionKey = "WorkOrderMain.LIST.CustomBOLoadAsyncData";
        public const string AuthorizedUsers = "AuthorizedUsers";
        public const string UnassignedFields = "UnassignedFields";
        public const string FieldCodes = "FieldCodes";

        public static ModelState Build(string dataType, Guid ownerGuid)
        {
            var modelState = new ModelState(ActionKey);
            modelState.HashTable["AsyncDataType"] = dataType;
            modelState.HashTable["GUID"] = ownerGuid;
            return modelState;
        }

        /// <summary>
        /// Sends the request; on a reply without an exception, onData gets what came back under "Data".
        /// </summary>
        public static void Begin(string dataType, Guid ownerGuid, Action<object> onData)
        {
            var modelState = Build(dataType, ownerGuid);
            CoreManager.Value.Transfer.DoTransferAsync(ref modelState, (sender, e) =>
            {
                if (e.Exception != null) return;
                onData(e.HashTable["Data"]);
            });
        }
    }
}
