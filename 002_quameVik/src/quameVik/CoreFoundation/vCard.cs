using System;
using System.Collections.Generic;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A contact card in the vCard text format. Parse reads one card; ToString writes it back, each
    /// item with the lines of its group.
    /// </summary>
    public class vCard
    {
        public vCard()
        {
            Emails = new vEmailCollection(this);
            PhoneNumbers = new vCustomItemCollection<vPhoneNumber>(this);
            Urls = new vCustomItemCollection<vUrl>(this);
            NickNames = new vNickNameCollection();
            Notes = new vCustomItemCollection<vNote>(this);
            Dates = new vDateCollection();
            IMs = new vIMCollection();
            RelatedNames = new vCustomItemCollection<vRelated>(this);
            Items = new vCustomItemCollection<vItem>(this);
        }

        public vEmailCollection Emails { get; private set; }
        public vCustomItemCollection<vPhoneNumber> PhoneNumbers { get; private set; }
        public vCustomItemCollection<vUrl> Urls { get; private set; }
        public vNickNameCollection NickNames { get; private set; }
        public vCustomItemCollection<vNote> Notes { get; private set; }
        public vDateCollection Dates { get; private set; }
        public vIMCollection IMs { get; private set; }
        public vCustomItemCollection<vRelated> RelatedNames { get; private set; }

        /// <summary>The other properties (N, FN, ORG …), in the order they came.</summary>
        public vCustomItemCollection<vItem> Items { get; private set; }

        public static vCard Parse(string text)
        {
            vCard card = new vCard();
            string unfolded = text.Replace("\r\n ", string.Empty).Replace("\r\n\t", string.Empty)
                .Replace("\n ", string.Empty).Replace("\n\t", string.Empty);
            vItem last = null;
            string lastGroup = null;
            foreach (string line in unfolded.Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries))
            {
                int colon = line.IndexOf(':');
                if (colon < 0)
                {
                    continue;
                }
                string head = line.Substring(0, colon);
                string value = line.Substring(colon + 1);
                string group = null;
                int dot = head.IndexOf('.');
                int semicolon = head.IndexOf(';');
                if (dot >= 0 && (semicolon < 0 || dot < semicolon))
                {
                    group = head.Substring(0, dot);
                    head = head.Substring(dot + 1);
                    semicolon = head.IndexOf(';');
                }
                string name = semicolon < 0 ? head : head.Substring(0, semicolon);
                string parameters = semicolon < 0 ? string.Empty : head.Substring(semicolon + 1);
                string key = name.ToUpperInvariant();
                if (key == "BEGIN" || key == "END" || key == "VERSION")
                {
                    continue;
                }
                if (group != null && group == lastGroup && key.StartsWith("X-AB") && key != "X-ABDATE" && key != "X-ABRELATEDNAMES")
                {
                    last.Extend[name] = value;
                    continue;
                }
                last = card.AddItem(key, name, parameters, value);
                lastGroup = group;
            }
            return card;
        }

        private vItem AddItem(string key, string name, string parameters, string value)
        {
            Dictionary<string, string> extend = new Dictionary<string, string>();
            bool isCustom = key.StartsWith("X-");
            switch (key)
            {
                case "EMAIL":
                    return Add(Emails, new vEmail(name, parameters, value, isCustom, extend));
                case "TEL":
                    return Add(PhoneNumbers, new vPhoneNumber(name, parameters, value, isCustom, extend));
                case "URL":
                    return Add(Urls, new vUrl(name, parameters, value, isCustom, extend));
                case "NICKNAME":
                    return Add(NickNames, new vNickName(name, parameters, value, isCustom, extend));
                case "NOTE":
                    return Add(Notes, new vNote(name, parameters, value, isCustom, extend));
                case "BDAY":
                case "X-ABDATE":
                    return Add(Dates, new vDate(name, parameters, value, isCustom, extend));
                case "IMPP":
                    return Add(IMs, new InstantMessage(name, parameters, value, isCustom, extend));
                case "X-ABRELATEDNAMES":
                    return Add(RelatedNames, new vRelated(name, parameters, value, isCustom, extend));
                default:
                    return Add(Items, new vItem(name, parameters, value, isCustom, extend));
            }
        }

        private static T Add<T>(vCustomItemCollection<T> collection, T item) where T : vItem
        {
            collection.Add(item);
            return item;
        }

        public override string ToString()
        {
            StringBuilder text = new StringBuilder("BEGIN:VCARD\r\nVERSION:3.0\r\n");
            int groups = 0;
            foreach (IEnumerable<vItem> collection in new IEnumerable<vItem>[] { Items, NickNames, PhoneNumbers, Emails, Urls, Dates, IMs, RelatedNames, Notes })
            {
                foreach (vItem item in collection)
                {
                    if (item.Extend.Count == 0)
                    {
                        text.Append(item).Append("\r\n");
                        continue;
                    }
                    string group = "item" + ++groups + ".";
                    text.Append(group).Append(item).Append("\r\n");
                    foreach (KeyValuePair<string, string> line in item.Extend)
                    {
                        text.Append(group).Append(line.Key).Append(':').Append(line.Value).Append("\r\n");
                    }
                }
            }
            return text.Append("END:VCARD\r\n").ToString();
        }
    }
}
