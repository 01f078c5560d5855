namespace quameVik.CoreFoundation {
    /// <summary>
    /// Typed collection of e-mail addresses tied to the owning vCard given at construction.
    /// </summary>
    public class vEmailCollection : vCustomItemCollection<vEmail> {
        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="owner">the owner of this collection</param>
        internal vEmailCollection(vCard owner)
            : base(owner) {

        }

        /// <summary>
        /// A bare address defaults to the Other category with an empty custom label.
        /// </summary>
        public void Add(string value) {
            Add(value, vLabelType.Other, string.Empty);
        }

        /// <summary>
        /// private class factory, you can only add item via add func
        /// </summary>
        /// <param name="value">item value</param>
        /// <param name="type">item main type</param>
        /// <param name="label">item sub type</param>
        public void Add(string value, vLabelType type, string label) {
            // Wraps the address, category and label into a new vEmail before handing it to the
            // base Add.
            Add(new vEmail(value, type, label));
        }
    }
}
