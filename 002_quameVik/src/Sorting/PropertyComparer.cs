using System;
using System.Collections.Generic;

using System.ComponentModel;

namespace Sorting
{
    /// <summary>
    /// Very simple IComparer - uses inbuilt comparer for implementation.
    /// </summary>
    /// <typeparam name="T">Generic object</typeparam>
    class PropertyComparer<T> : IComparer<T>
    {
        #region IComparer<T> Members

        public int Compare(T xWord, T yWord)
        {
            return compare(xWord, yWord, 0);
        }
        #endregion

        private ListSortDescriptionCollection colSorts;

        /// <summary>Compares by each sort description in turn.</summary>
        public PropertyComparer(ListSortDescriptionCollection sorts)
        {
            colSorts = sorts;
        }

        public int CompareWithDirection(object a, object b, ListSortDirection e)
        {
            /* The possible numeric return values are:
                * Less than zero - The first item is less than the second item according to the specified condition.
                * Zero - The first item is equal to the second item according to the specified condition.
                * Greater than zero - The first item is greater than the second item according to the specified condition. */

            if (e == ListSortDirection.Ascending)
                return seCompare(a, b);
            else
                return seCompare(a, b) * -1;
        }


        #region IComparer<T> Members


        private int compare(T x, T y, int col)
        {
            if (col >= colSorts.Count)
                return 0;

            ListSortDescription colSort = (ListSortDescription)colSorts[col];
            object xValue = colSort.PropertyDescriptor.GetValue(x);
            object yValue = colSort.PropertyDescriptor.GetValue(y);

            int nReturn = CompareWithDirection(xValue, yValue, colSort.SortDirection);

            if (nReturn == 0)
            {
                return compare(x, y, col + 1);
            }
            else
            {
                return nReturn;
            }
        }

        public bool AreEqual(T xWord, T yWord)
        {
            return xWord.Equals(yWord);
        }

        public int GetHash(T obj)
        {
            return obj.GetHashCode();
        }
        #endregion
        private int seCompare(object a, object b)
        {
            int cmp = 0;
            if (a == null) return b == null ? 0 : -1;
            if (b == null) return 1;

            if (a is IComparable)
                cmp = ((IComparable)a).CompareTo(b);
            else if (!a.Equals(b))
                cmp = a.ToString().CompareTo(b.ToString());
            else
                cmp = 0;
            return cmp;
        }


        private object GetPropertyValue(T value, string property)
        {
            System.Reflection.PropertyInfo pi = value.GetType().GetProperty(property);
            return pi.GetValue(value, null);
        }
    }
}
