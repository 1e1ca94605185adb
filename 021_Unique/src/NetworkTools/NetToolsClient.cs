/*
 * Declares the string keys "ping" and "ssh" and a ProcessAction method that picks a tool key and
 * maps it to an upper-case label.
 */
using Unique.NetworkTools.IcmpPing;
using Unique.Utilities;

namespace Unique.NetworkTools
{
    public class NetToolsClient
    {
        public const string ping = "ping";
        public const string ssh = "ssh";

        public static void ProcessAction(Utilities.ModelState p_modelState)
        {
            object secondArgument = new object();
            string networkToolType = ping;

            // Each known key maps to its upper-case name; any other key leaves the plain object
            // assigned above.
            switch (networkToolType)
            {
                case NetToolsClient.ping:
                    secondArgument = "PING";
                    break;

                case NetToolsClient.ssh:
                    secondArgument = "SSH";
                    break;
            }
        }
    }
}
