using System;

namespace quameVik.CoreFoundation {
    /// <summary>
    /// Typed collection of contact dates; the Add overloads build each vDate from a value, category
    /// and label instead of taking a prebuilt item.
    /// </summary>
    public class vDateCollection : vCustomItemCollection<vDate> {
        /// <summary>
        /// private class factory, you can only add item via add func
        /// </summary>
        /// <param name="value">item value</param>
        public void Add(DateTime value) {
            // A bare date defaults to the Other category with an empty custom label.
            Add(value, vLabelType.Other, string.Empty);
        }
        
        /// <summary>
        /// private class factory, you can only add item via add func
        /// </summary>
        /// <param name="value">item value</param>
        /// <param name="type">item main type</param>
        /// <param name="label">item sub type</param>
        public void Add(DateTime value, vLabelType type, string label) {
            Add(new vDate(value, type, label));
        }
    }
}
