/*
 * Hands each logger to one shared queue, whose consumer later calls its LogAction.
 */
namespace Unique.Framework.Logging.Data
{
    public class AsyncLogger
    {
        static ProducerConsumerLogger PCL = new ProducerConsumerLogger();

        public static void AddToQueue(IStandardLogger logger)
        {
            PCL.AddToQueue(logger);
        }
    }
}
