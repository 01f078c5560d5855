/*
 * Declares protobuf-net contracts for a batch reply: BatchResponse carries a title, a message and
 * a list of ResultItem records, and each record holds ten optional string fields. Each value sits
 * in a private field marked with a ProtoMember tag, so the serializer reads and writes the fields
 * directly, while other code goes through the Get and Set method pairs.
 */
using System.Collections.Generic;
using System.Web;
using System.Net.Sockets;
using ProtoBuf;
namespace quameVik.CoreFoundation
{
    public class WebOperateProto
    { 

      
    }
}
namespace Messages
{
    #region Http请求队列消息

    [ProtoContract]
    partial class BatchResponse
    {

        #region Model

        #region 【 Title 】



        /// <summary>
        /// Tag 1 names this field on the wire, so changing any tag number here stops data written
        /// under the old number from being read back. A null string is not written, so it reads
        /// back as null.
        /// </summary>
        [ProtoMember(1, IsRequired = false)] private string _title;

        public string GetTitle()
        {
            return _title;
        }

        /// <summary>
        /// Assigns with no checks, so a null or empty title is stored as is.
        /// </summary>
        public void SetTitle(string value)
        {
            _title = value;
        }

        #endregion Title

        #region 【 Message 】



        [ProtoMember(2, IsRequired = false)] private string _message;

        public string GetMessage()
        {
            return _message;
        }

        public void SetMessage(string value)
        {
            _message = value;
        }

        #endregion Message

        #region 【 Items 】



        /// <summary>
        /// Each element is written as a separate tag 3 entry holding a nested ResultItem. A list of
        /// two items writes two entries, but an empty list writes nothing and so reads back as null
        /// rather than an empty list.
        /// </summary>
        [ProtoMember(3, IsRequired = false)] private List<Models.ResultItem> _items;

        /// <summary>
        /// Returns the stored list itself, so a caller who adds or removes items changes this
        /// response directly.
        /// </summary>
        public List<Models.ResultItem> GetItems()
        {
            return _items;
        }

        public void SetItems(List<Models.ResultItem> value)
        {
            _items = value;
        }

        #endregion Items

        #endregion Model
        /// <summary>
        /// protobuf-net also runs this constructor when it builds an instance during
        /// deserialization, so InitializeMembers is called before any field is read from the
        /// stream.
        /// </summary>
        public BatchResponse()
        {
            InitializeMembers(this);
        }
    }

    #endregion Http请求队列消息
}
namespace Models
{
    #region 业务分支请求记录队列

    /// <summary>
    /// Written inside BatchResponse under its tag 3. Its tags 1 to 10 follow the order in which the
    /// fields are declared, and none of them is required.
    /// </summary>
    [ProtoContract]
    class ResultItem
    {

        #region Model

        #region 【 ItemName 】



        [ProtoMember(1, IsRequired = false)] private string _itemName;

        public string GetItemName()
        {
            return _itemName;
        }

        public void SetItemName(string value)
        {
            _itemName = value;
        }

        #endregion ItemName

        #region 【 ItemAlias 】



        [ProtoMember(2, IsRequired = false)] private string _itemAlias;

        public string GetItemAlias()
        {
            return _itemAlias;
        }

        public void SetItemAlias(string value)
        {
            _itemAlias = value;
        }

        #endregion ItemAlias

        #region 【 ItemPath 】



        [ProtoMember(3, IsRequired = false)] private string _itemPath;

        public string GetItemPath()
        {
            return _itemPath;
        }

        public void SetItemPath(string value)
        {
            _itemPath = value;
        }

        #endregion ItemPath

        #region 【 ItemHash 】



        [ProtoMember(4, IsRequired = false)] private string _itemHash;

        public string GetItemHash()
        {
            return _itemHash;
        }

        public void SetItemHash(string value)
        {
            _itemHash = value;
        }

        #endregion ItemHash

        #region 【 ItemSource 】



        [ProtoMember(5, IsRequired = false)] private string _itemSource;

        public string GetItemSource()
        {
            return _itemSource;
        }

        public void SetItemSource(string value)
        {
            _itemSource = value;
        }

        #endregion ItemSource

        #region 【 ItemTag 】



        [ProtoMember(6, IsRequired = false)] private string _itemTag;

        public string GetItemTag()
        {
            return _itemTag;
        }

        public void SetItemTag(string value)
        {
            _itemTag = value;
        }

        #endregion ItemTag

        #region 【 ItemKind 】



        [ProtoMember(7, IsRequired = false)] private string _itemKind;

        public string GetItemKind()
        {
            return _itemKind;
        }

        public void SetItemKind(string value)
        {
            _itemKind = value;
        }

        #endregion ItemKind

        #region 【 ItemOwner 】



        [ProtoMember(8, IsRequired = false)] private string _itemOwner;

        public string GetItemOwner()
        {
            return _itemOwner;
        }

        public void SetItemOwner(string value)
        {
            _itemOwner = value;
        }

        #endregion ItemOwner

        #region 【 ItemLabel 】



        [ProtoMember(9, IsRequired = false)] private string _itemLabel;

        public string GetItemLabel()
        {
            return _itemLabel;
        }

        public void SetItemLabel(string value)
        {
            _itemLabel = value;
        }

        #endregion ItemLabel

        #region 【 ItemNote 】



        /// <summary>
        /// Tag 10 is the highest tag in use, so a new field needs a number above it.
        /// </summary>
        [ProtoMember(10, IsRequired = false)] private string _itemNote;

        public string GetItemNote()
        {
            return _itemNote;
        }

        public void SetItemNote(string value)
        {
            _itemNote = value;
        }

        #endregion ItemNote

        #endregion Model
        /// <summary>
        /// The serializer uses this empty constructor to create each record before it fills the
        /// fields from the stream, so any tag absent from the message leaves its field null.
        /// </summary>
        public ResultItem()
        {




        }
    }

    #endregion 业务分支请求记录队列
}
