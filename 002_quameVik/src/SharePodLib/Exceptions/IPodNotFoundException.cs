using System;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// This Exception is thrown if a connect failure is appeared.
    /// </summary>
    public class IPodNotFoundException : BaseSharePodLibException
    {
        /// <summary>
        /// Creates a new Instance of the Type IPodNotFoundException with the Message msg.
        /// </summary>
        /// <param name="msg">Message to show in the Exception.</param>
        public IPodNotFoundException(string msg) : base(msg)
        {
        }
    }
}
