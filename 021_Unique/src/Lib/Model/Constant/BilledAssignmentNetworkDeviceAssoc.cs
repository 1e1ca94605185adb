/*
 * Names the BilledAssignmentNetworkDeviceAssoc table and its two columns, BilledAssignmentGUID and
 * NetworkDeviceGUID, as string constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignmentNetworkDeviceAssoc
     {
         public const string TableName = "BilledAssignmentNetworkDeviceAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "NetworkDeviceGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string NetworkDeviceGUID = "NetworkDeviceGUID";
 
         }
    }
}
