namespace Unique.SwitchAPI.Cisco.APIProxy.Version10
{
    // The 10.x additions the phone interfaces of RPhoneV10.cs name.

    /// <summary>The settings a new 10.x phone and a 10.x phone update share, beyond IAXLPhone.</summary>
    public interface IAXLPhoneV10 : IAXLPhone
    {
    }

    /// <summary>The settings 10.x phones and getPhone share, beyond IPhoneV9Field.</summary>
    public interface IPhoneV10Field
    {
    }
}
