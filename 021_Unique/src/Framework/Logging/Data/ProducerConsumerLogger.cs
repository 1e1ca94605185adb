/*
 * Consumer loop for the shared log queue: it takes each queued logger, runs its LogAction, and
 * exits when Consume returns null.
 */
using Unique.Utilities.Pattern;

namespace Unique.Framework.Logging.Data
{
    public class ProducerConsumerLogger : ProducerConsumer<IStandardLogger>
    {
        protected override void ManageConsumerActionAsync()
        {
            while (true)
            {
                var task = Consume();
                if (task == null)
                    return;

                task.LogAction();
            }
        }

    }
}
