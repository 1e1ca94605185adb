namespace Unique.SwitchAPI.Cisco.APIProxy.Version9
{
    // The 9.x phone interfaces the later versions' interfaces extend (RPhoneV10.cs): the version-neutral phone shapes
    // with the settings 9.x phones and getPhone share (IPhoneV9Field).

    /// <summary>A phone to add, as of 9.x.</summary>
    public interface IXPhoneV9 : IXPhone, IPhoneV9Field
    {
    }

    /// <summary>A phone as getPhone returns it, as of 9.x.</summary>
    public interface IRPhoneV9 : IRPhone, IPhoneV9Field
    {
    }

    /// <summary>A phone update, as of 9.x.</summary>
    public interface IUpdatePhoneReqV9 : IUpdatePhoneReq, IPhoneV9Field
    {
    }
}
