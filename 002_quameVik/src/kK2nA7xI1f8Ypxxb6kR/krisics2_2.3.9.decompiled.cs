/*
 * Defines two flag nodes built on BaseNode, a plain header record, a generic comparer and a
 * container element that reads and writes one section of a binary stream. The comparer orders
 * items by a list of sort descriptions, trying each in turn until one separates the two items.
 * When the container reads, it takes its own header fields and then picks a child element from the
 * section type. It then hands the same reader on to that child. When it writes, it asks the child
 * for its current size and writes the header fields back in the order it read them, followed by
 * the child.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using SharePodLib;
using SharePodLib.Parsers;
namespace kK2nA7xI1f8Ypxxb6kR {
    using Gb52m1xBbjhMaQe2NRv;

    /// <summary>
    /// Adds a position and a list of integers to BaseNode, with no behaviour of its own.
    /// </summary>
    internal class FeatureFlags : BaseNode {
        public int Position;

        public List<int> Items;
    }
}
namespace Lists {
    using Gb52m1xBbjhMaQe2NRv;

    internal class ListFlags : BaseNode {
        public List<int> Values;
    }
}
namespace Header {
    /// <summary>
    /// Three integer fields that the class never checks or fills in itself.
    /// </summary>
    internal class HeaderInfo {
        public int Offset;

        public int Length;

        public int Flags;
    }
}
namespace Sorting {
    /// <summary>
    /// Compare consults a later sort description only when every earlier one has tied.
    /// </summary>
    internal class PropertyComparer<T> : IComparer<T> {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int Compare(T xWord, T yWord)
        {
            return this.CompareByProperty(xWord, yWord, 0);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public int CompareValues(object a, object b, ListSortDirection e)
        {
            // Any direction other than Ascending, not just Descending, takes the descending path.
            if (e != ListSortDirection.Ascending) {
                return this.CompareDescending(a, b);
            }
            return this.CompareAscending(a, b);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private int CompareByProperty(T x, T y, int a)
        {
            // Once past the last description the items tie, so an empty collection makes every
            // pair equal.
            if (a >= this.sortDescriptions.Count) {
                return 0;
            }
            ListSortDescription listSortDescription = this.sortDescriptions[a];
            object value = listSortDescription.PropertyDescriptor.GetValue(x);
            object value2 = listSortDescription.PropertyDescriptor.GetValue(y);
            int num = this.CompareValues(value, value2, listSortDescription.SortDirection);
            // Example: sort by artist ascending, then title descending. With equal artists the
            // first step gives 0, so the call recurses with a = 1. Titles "A" and "B" then give -1
            // ascending, which is flipped to 1.
            if (num == 0) {
                num = this.CompareByProperty(x, y, a + 1);
            }
            return num;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool AreEqual(T xWord, T yWord)
        {
            return xWord.Equals(yWord);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public int HashOf(T obj)
        {
            return obj.GetHashCode();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private int CompareAscending(object a, object b)
        {
            // A null sorts before any other value, and two nulls are equal.
            if (a == null) {
                return b == null ? 0 : -1;
            }
            if (b == null) {
                return 1;
            }
            // b is passed as is, so its type must be one that a's CompareTo accepts.
            if (a is IComparable) {
                return ((IComparable)a).CompareTo(b);
            }
            if (a.Equals(b)) {
                return 0;
            }
            // Values that are not comparable and not equal are ordered by the ordinal-free default
            // comparison of their string forms.
            return a.ToString().CompareTo(b.ToString());
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private int CompareDescending(object a, object b)
        {
            // Negating the result also moves nulls after every other value.
            return this.CompareAscending(a, b) * -1;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private object GetPropertyValue(T value, string a)
        {
            // Looks the property up on the runtime type of value, so properties declared only on a
            // derived type are found.
            PropertyInfo property = value.GetType().GetProperty(a);
            return property.GetValue(value, null);
        }

        private ListSortDescriptionCollection sortDescriptions;
    }
}
namespace Elements {
    internal class ContainerElement : BaseDatabaseElement {
        internal int HeaderSize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this._headerSize; }
        }

        internal int SectionSize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this._sectionSize; }
        }

        internal hOj2aF8TCQMUxKmuPJN.SectionType SectionType
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.sectionType; }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod a, BinaryReader b)
        {
            // When this check fails, Read returns before consuming any bytes, leaving the reader
            // position and every field unchanged.
            if (!oCelAd1eddVJ1WvbKdB.oOnLqx1l7E2F5ryUE6E.KtiJWGqAZ(4108)) {
                return;
            }
            // After the base read, the fields follow stream order: a 4-character identifier, the
            // header size, the section size and the section type.
            base.Read(a, b);
            this._identifier = b.ReadChars(4);
            this._headerSize = ContainerElement.ReadInt(b);
            this.ValidateHeader(oCelAd1eddVJ1WvbKdB.oOnLqx1l7E2F5ryUE6E.jHU3sT1vh(460414));
            this._sectionSize = ContainerElement.ReadInt(b);
            this.sectionType = (hOj2aF8TCQMUxKmuPJN.SectionType)ContainerElement.ReadInt(b);
            // Child parsing starts only after this call, so the child reads from where this call
            // leaves the stream.
            this.ReadToHeaderEnd(b);
            // Types 1, 2, 3, 4 and 8 each get their own child class; any other value, including 0
            // and 5 to 7, gets HeaderReaderElement.
            switch ((int)this.sectionType) {
                case 1:
                    this.child = new eDONiKvbHTOyq6yqbBQ.TextElement(this);
                    break;
                case 2:
                    this.child = new ao.BinaryElement(this);
                    break;
                case 3:
                    this.child = new ag.HeaderWriterElement(this);
                    break;
                case 4:
                    this.child = new jaZCKexzQqEwqJ8FcU9.ListElement(this);
                    break;
                case 8:
                    this.child = new W60cv48DDHRl3YQ0IwQ.IndexElement(this);
                    break;
                default:
                    this.child = new ae.HeaderReaderElement(this);
                    break;
            }
            ContainerElement.ReadChild(this.child, a, b);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter a)
        {
            // The size is recomputed from the child, so the written value reflects the child's
            // current contents rather than the value that was read.
            this._sectionSize = this.D26Mqchxj5();
            a.Write(this._identifier);
            ContainerElement.WriteInt(a, this._headerSize);
            // This writes the same four-byte integer that WriteInt would, keeping the field order
            // of Read.
            a.Write(this._sectionSize);
            ContainerElement.WriteInt(a, (int)this.sectionType);
            a.Write(this._unusedHeader);
            this.child.Write(a);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int D26Mqchxj5()
        {
            // child is assigned only in Read, so this method and Write depend on a completed Read.
            return this.child.D26Mqchxj5();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public BaseDatabaseElement GetChild()
        {
            return this.child;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt(object a)
        {
            // These helpers cast their object arguments, so a wrong argument type throws
            // InvalidCastException.
            return ((BinaryReader)a).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ReadChild(object a, object b, object e)
        {
            ((BaseDatabaseElement)a).Read((IPod)b, (BinaryReader)e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt(object a, int b)
        {
            ((BinaryWriter)a).Write(b);
        }

        protected hOj2aF8TCQMUxKmuPJN.SectionType sectionType;

        protected BaseDatabaseElement child;
    }
}
