// Stand-in for Wintellect.PowerCollections.OrderedSet<T> (outside library, not available here):
// a set kept in the order of a comparer, with the members PelmeRa calls. Own code, written from its callers.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Wintellect.PowerCollections
{
    [Serializable]
    public class OrderedSet<T> : ICollection<T>, ICloneable
    {
        private readonly List<T> _items = new List<T>();
        private readonly IComparer<T> _comparer;

        public OrderedSet() : this(Comparer<T>.Default) { }

        public OrderedSet(IComparer<T> comparer)
        {
            _comparer = comparer ?? Comparer<T>.Default;
        }

        public OrderedSet(Comparison<T> comparison) : this(Comparer<T>.Create(comparison)) { }

        public OrderedSet(IEnumerable<T> collection) : this(Comparer<T>.Default)
        {
            AddMany(collection);
        }

        public OrderedSet(IEnumerable<T> collection, IComparer<T> comparer) : this(comparer)
        {
            AddMany(collection);
        }

        public int Count => _items.Count;

        public bool IsReadOnly => false;

        /// <summary>The item at the given position in sorted order.</summary>
        public T this[int index] => _items[index];

        /// <summary>Adds the item; false when an equal item was already there (the stored one is replaced).</summary>
        public bool Add(T item)
        {
            int i = _items.BinarySearch(item, _comparer);
            if (i >= 0)
            {
                _items[i] = item;
                return false;
            }
            _items.Insert(~i, item);
            return true;
        }

        void ICollection<T>.Add(T item) => Add(item);

        public void AddMany(IEnumerable<T> collection)
        {
            if (collection == null) throw new ArgumentNullException(nameof(collection));
            // a copy first, so that a set can add itself
            foreach (var item in new List<T>(collection)) Add(item);
        }

        public bool Remove(T item)
        {
            int i = _items.BinarySearch(item, _comparer);
            if (i < 0) return false;
            _items.RemoveAt(i);
            return true;
        }

        public int RemoveMany(IEnumerable<T> collection)
        {
            if (collection == null) throw new ArgumentNullException(nameof(collection));
            int count = 0;
            // a copy first, so that a set can remove itself
            foreach (var item in new List<T>(collection)) if (Remove(item)) count++;
            return count;
        }

        public void Clear() => _items.Clear();

        public bool Contains(T item) => _items.BinarySearch(item, _comparer) >= 0;

        public int IndexOf(T item)
        {
            int i = _items.BinarySearch(item, _comparer);
            return i >= 0 ? i : -1;
        }

        /// <summary>The items between from and to in sorted order, each end included or not.</summary>
        public IEnumerable<T> Range(T from, bool fromInclusive, T to, bool toInclusive)
        {
            var result = new List<T>();
            foreach (var item in _items)
            {
                int lo = _comparer.Compare(item, from);
                int hi = _comparer.Compare(item, to);
                if ((fromInclusive ? lo >= 0 : lo > 0) && (toInclusive ? hi <= 0 : hi < 0)) result.Add(item);
            }
            return result;
        }

        public OrderedSet<T> Clone()
        {
            var copy = new OrderedSet<T>(_comparer);
            copy._items.AddRange(_items);
            return copy;
        }

        object ICloneable.Clone() => Clone();

        public T[] ToArray() => _items.ToArray();

        public void CopyTo(T[] array, int arrayIndex) => _items.CopyTo(array, arrayIndex);

        public IEnumerator<T> GetEnumerator() => _items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
