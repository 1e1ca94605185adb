// Stand-in for the device: the Avaya web services that the switch's API calls talk to (the Session
// Manager's registration and user REST services, asm.apicall, and the AES station services, aes).
// Their request and response contracts are not in the repository, so each call reports that the
// switch can't be reached. Kept in 021 because ApiCalls, which calls them, is built here.
using System.Collections.Generic;
using Unique.SwitchAPI.Avaya.models;
using Unique.Utilities;

namespace Unique.SwitchAPI.Avaya
{
    internal static class DeviceBoundary
    {
        internal static UniqueException CannotReach(AvayaSwitchInstance mySwitch, string service)
        {
            return new UniqueException("The switch '" + mySwitch.Name + "' can't be reached: its " + service + " is a device conversation that this build does not hold.");
        }
    }
}

namespace Unique.SwitchAPI.Avaya.asm.apicall
{
    /// <summary>Stand-in (device): the Session Manager's registration status of all SIP endpoints.</summary>
    public class RegistrationStatusAllRecords
    {
        private readonly AvayaSwitchInstance m_switch;
        public RegistrationStatusAllRecords(AvayaSwitchInstance mySwitch) { m_switch = mySwitch; }
        public Registrations DoApiCall(int batchLimit) { throw DeviceBoundary.CannotReach(m_switch, "Session Manager registration query"); }
    }

    /// <summary>Stand-in (device): the System Manager's user query.</summary>
    public class RetrieveUser
    {
        private readonly AvayaSwitchInstance m_switch;
        public RetrieveUser(AvayaSwitchInstance mySwitch) { m_switch = mySwitch; }
        public RetrieveUser(AvayaSwitchInstance mySwitch, string filterChoice, string operatorChoice, string restrictionChoice, string filterValue) { m_switch = mySwitch; }
        public UserList DoApiCall(int batchLimit) { throw DeviceBoundary.CannotReach(m_switch, "System Manager user query"); }
    }
}

namespace Unique.SwitchAPI.Avaya.aes
{
    /// <summary>Stand-in (device): an AES station service call.</summary>
    public abstract class AesCall<T>
    {
        private readonly AvayaSwitchInstance m_switch;
        protected AesCall(AvayaSwitchInstance mySwitch) { m_switch = mySwitch; }
        public int BatchLimit { get; set; }
        public T DoApiCall() { throw DeviceBoundary.CannotReach(m_switch, "AES station service"); }
    }

    public class GetAllStations : AesCall<List<StationType>> { public GetAllStations(AvayaSwitchInstance s) : base(s) { } }
    public class ListConfigurationStation : AesCall<List<ConfigurationType>> { public ListConfigurationStation(AvayaSwitchInstance s) : base(s) { } }
    public class GetOffPbxStations : AesCall<List<OffPbxStationMappingType>> { public GetOffPbxStations(AvayaSwitchInstance s) : base(s) { } }
    public class StatusStation : AesCall<List<StationStatusType>> { public StatusStation(AvayaSwitchInstance s, string extension) : base(s) { } }
    public class DisplayStation : AesCall<List<StationType>> { public DisplayStation(AvayaSwitchInstance s, string extension) : base(s) { } }
    public class ChangeStation : AesCall<object> { public ChangeStation(AvayaSwitchInstance s, string extension, string fieldsAndValues) : base(s) { } }
    public class AddStation : AesCall<object> { public AddStation(AvayaSwitchInstance s, string extension, string fieldsAndValues) : base(s) { } }
    public class RemoveStation : AesCall<object> { public RemoveStation(AvayaSwitchInstance s, string extension) : base(s) { } }
}
