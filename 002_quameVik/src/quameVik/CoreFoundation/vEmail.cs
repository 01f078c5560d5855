using System.Collections.Generic;

namespace quameVik.CoreFoundation {
    public partial class vEmail : vItem {
        /// <summary>
        /// Get All Parameters By Item Key
        /// </summary>
        /// <param name="name">Item Key</param>
        /// <param name="parameters">Parameters</param>
        /// <param name="value">item value</param>
        /// <param name="isCustom">Is Custom field</param>
        /// <param name="dictExtend">Extend Dictionary</param>
        internal vEmail(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend) {

        }
    }
}
