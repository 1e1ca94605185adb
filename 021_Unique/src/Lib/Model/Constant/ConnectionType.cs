/*
 * Names the four columns of a connection type (GUID, Connection_Type, Multiple_Channel and
 * NetworkDevicePortTypeGUID) in Fields order and as Field constants kept matching by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionType
  {
    public const string TableName = "ConnectionType";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Connection_Type",
      "Multiple_Channel",
      "NetworkDevicePortTypeGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Connection_Type = "Connection_Type";
      public const string Multiple_Channel = "Multiple_Channel";
      public const string NetworkDevicePortTypeGUID = "NetworkDevicePortTypeGUID";
    }
  }
}
