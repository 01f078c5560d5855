using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace quameVik.CoreFoundation
{
    /// <summary>The category of a contact entry (an address, a date, an account …).</summary>
    public enum vLabelType
    {
        Other,
    }

    /// <summary>The service of an instant-messaging account.</summary>
    public enum vIMType
    {
        AIM,
    }

    /// <summary>
    /// One property line of a vCard: NAME;PARAMETERS:VALUE. The extend dictionary holds the lines
    /// that belong to it in its group, such as its custom label (X-ABLabel).
    /// </summary>
    public class vItem
    {
        protected string mName;
        protected string mParameters;
        protected string mValue;
        protected bool mIsCustom;
        protected Dictionary<string, string> mDictExtend;

        internal vItem(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
        {
            mName = name;
            mParameters = parameters;
            mValue = value;
            mIsCustom = isCustom;
            mDictExtend = dictExtend;
        }

        public string Name { get { return mName; } }

        public string Parameters { get { return mParameters; } }

        public string Value { get { return mValue; } }

        /// <summary>True for a property of its own (X-…) that the standard does not name.</summary>
        public bool IsCustom { get { return mIsCustom; } }

        public Dictionary<string, string> Extend { get { return mDictExtend; } }

        /// <summary>The property line, without its group.</summary>
        public override string ToString()
        {
            return mName + (string.IsNullOrEmpty(mParameters) ? string.Empty : ";" + mParameters) + ":" + mValue;
        }

        internal static string TypeParameter(vLabelType type)
        {
            return "TYPE=" + type.ToString().ToUpperInvariant();
        }

        /// <summary>A custom label goes on a line of its own beside the item.</summary>
        internal static Dictionary<string, string> LabelExtend(string label)
        {
            Dictionary<string, string> extend = new Dictionary<string, string>();
            if (!string.IsNullOrEmpty(label))
            {
                extend.Add("X-ABLabel", label);
            }
            return extend;
        }
    }

    /// <summary>The items of one kind of a vCard.</summary>
    public class vCustomItemCollection<T> : Collection<T> where T : vItem
    {
        private readonly vCard mOwner;

        public vCustomItemCollection()
        {
        }

        internal vCustomItemCollection(vCard owner)
        {
            mOwner = owner;
        }
    }

    public partial class vEmail
    {
        public vEmail(string value, vLabelType type, string label)
            : base("EMAIL", TypeParameter(type), value, false, LabelExtend(label))
        {
        }
    }

    /// <summary>A date of a contact (X-ABDATE), written as yyyy-MM-dd.</summary>
    public class vDate : vItem
    {
        internal vDate(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        public vDate(System.DateTime value, vLabelType type, string label)
            : base("X-ABDATE", TypeParameter(type), value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture), true, LabelExtend(label))
        {
        }
    }

    /// <summary>An instant-messaging account (IMPP); the value is protocol:account.</summary>
    public class InstantMessage : vItem
    {
        internal InstantMessage(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        public InstantMessage(string value, vIMType service, vLabelType type, string label, string strProtocol)
            : base("IMPP", "X-SERVICE-TYPE=" + service + ";" + TypeParameter(type),
                string.IsNullOrEmpty(strProtocol) ? value : strProtocol + ":" + value, false, LabelExtend(label))
        {
        }
    }
}
