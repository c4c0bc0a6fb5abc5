// Stand-in for Wintellect.PowerCollections.Set<T> (outside library, not available here):
// an unordered set of distinct items, with the members PelmeRa calls. Own code, written from its callers.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Wintellect.PowerCollections
{
    [Serializable]
    public class Set<T> : ICollection<T>, ICloneable
    {
        private readonly HashSet<T> _items;

        public Set() : this(EqualityComparer<T>.Default) { }

        public Set(IEqualityComparer<T> comparer)
        {
            _items = new HashSet<T>(comparer ?? EqualityComparer<T>.Default);
        }

        public Set(IEnumerable<T> collection) : this(EqualityComparer<T>.Default)
        {
            AddMany(collection);
        }

        public int Count => _items.Count;

        public bool IsReadOnly => false;

        /// <summary>Adds the item; false when it was already there.</summary>
        public bool Add(T item) => _items.Add(item);

        void ICollection<T>.Add(T item) => Add(item);

        public void AddMany(IEnumerable<T> collection)
        {
            if (collection == null) throw new ArgumentNullException(nameof(collection));
            // An equal item already in the set is kept here, whereas PowerCollections' Set
            // replaces the stored item with the added one.
            foreach (var item in new List<T>(collection)) _items.Add(item);
        }

        public bool Remove(T item) => _items.Remove(item);

        /// <summary>Removes every item of the collection; gives how many were removed.</summary>
        public int RemoveMany(IEnumerable<T> collection)
        {
            if (collection == null) throw new ArgumentNullException(nameof(collection));
            int removed = 0;
            foreach (var item in new List<T>(collection))
                if (_items.Remove(item)) removed++;
            return removed;
        }

        public bool Contains(T item) => _items.Contains(item);

        public void Clear() => _items.Clear();

        public Set<T> Clone()
        {
            var copy = new Set<T>(_items.Comparer);
            copy._items.UnionWith(_items);
            return copy;
        }

        object ICloneable.Clone() => Clone();

        public T[] ToArray()
        {
            var result = new T[_items.Count];
            _items.CopyTo(result);
            return result;
        }

        public void CopyTo(T[] array, int arrayIndex) => _items.CopyTo(array, arrayIndex);

        public IEnumerator<T> GetEnumerator() => _items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
