namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
{
    using System;
    using System.Collections.Generic;
    using System.Web.Services.Protocols;

    /// <summary>
    /// A request that runs inside an admin session (ServiceManager.LinkAdminSession sets it).
    /// </summary>
    public interface IAdminSessionRequest
    {
        string adminSession { get; set; }
    }

    /// <summary>
    /// The answer of an add, modify or remove call: its result and the switch's error text.
    /// </summary>
    public interface IAPIResponse
    {
        ConfigResult result { get; }
        string errorInfo { get; }
    }

    /// <summary>
    /// A configuration record on the switch, known by its id and name.
    /// </summary>
    public interface INECRecord
    {
        string id { get; }
        string name { get; }
    }

    /// <summary>A station record of any API version.</summary>
    public interface IStation : INECRecord
    {
    }

    /// <summary>A zone record of any API version.</summary>
    public interface IZone : INECRecord
    {
    }

    /// <summary>A device record of any API version.</summary>
    public interface IDeviceDetails : INECRecord
    {
    }

    /// <summary>
    /// Reads and writes the switch objects of one type T (ServiceManager&lt;T&gt; of an API version).
    /// </summary>
    public interface IServiceInterface<T>
    {
        string ObjectTypeName { get; }
        List<string> GetIdList();
        List<T> FromAll();
        T FromID(string id);
        IAPIResponse Update(T obj);
        IAPIResponse Add(T obj);
        IAPIResponse Remove(string id);
        bool IsSuccessful(IAPIResponse response);
        bool IsCriticalFailure(IAPIResponse response);
        string FailureDetail(IAPIResponse response);
    }

    /// <summary>
    /// Opens the admin session of an API version and creates its service interfaces.
    /// </summary>
    public interface IFactoryServiceInterface
    {
        void OnStart();
        IServiceInterface<T> Create<T>();
        SoapHttpClientProtocol GetWebService();
        UserAgent[] ListUserAgent(UserAgentTypes whichType);
        void OnDispose();
    }

    /// <summary>
    /// The response checks every API version's service manager shares.
    /// </summary>
    public static class BaseServiceManager
    {
        /// <summary>
        /// True when the switch answered with Success.
        /// </summary>
        public static bool IsSuccessful(IAPIResponse response)
        {
            return response != null && response.result == ConfigResult.Success;
        }

        /// <summary>
        /// A missing answer is critical: the switch did not process the call at all. A failed
        /// result is the switch refusing this one object, and the caller may go on with the next.
        /// </summary>
        public static bool IsCriticalFailure(IAPIResponse response)
        {
            return response == null;
        }

        /// <summary>
        /// The result code and the switch's error text, for logs and messages.
        /// </summary>
        public static string FailureDetail(IAPIResponse response)
        {
            if (response == null)
                return "The switch did not return a response.";
            if (string.IsNullOrEmpty(response.errorInfo))
                return "Result Code = " + response.result.ToString();
            return "Result Code = " + response.result.ToString() + ", Error Details = " + response.errorInfo;
        }
    }

    /// <summary>
    /// Display text of a switch record (the proxies' ToString): "name (id)", or the id alone when the
    /// record has no name.
    /// </summary>
    public static class CALTETIXToStringHelper
    {
        public static string Value(INECRecord record)
        {
            if (record == null)
                return string.Empty;
            if (string.IsNullOrEmpty(record.name))
                return record.id ?? string.Empty;
            if (string.IsNullOrEmpty(record.id))
                return record.name;
            return record.name + " (" + record.id + ")";
        }
    }
}
