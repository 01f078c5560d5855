namespace quameVik.CoreFoundation {
    /// <summary>
    /// Typed collection of instant-messaging accounts, each carrying a service, category, label and
    /// protocol string.
    /// </summary>
    public class vIMCollection : vCustomItemCollection<InstantMessage> {
        /// <summary>
        /// Add By Value
        /// </summary>
        /// <param name="value">IM Value</param>
        public void Add(string value) {
            // A bare account defaults to the AIM service and the Other category, with empty label
            // and protocol.
            Add(value, vIMType.AIM, vLabelType.Other, string.Empty, string.Empty);
        }

        /// <summary>
        /// private class factory, you can only add item via add func
        /// </summary>
        /// <param name="value">item value</param>
        /// <param name="type">item main type</param>
        /// <param name="label">item sub type</param>
        public void Add(string value, vIMType service, vLabelType type, string label, string strProtocol) {
            // The service argument sits before the category, unlike the two-argument order of the
            // other collections.
            Add(new InstantMessage(value, service, type, label, strProtocol));
        }
    }
}
