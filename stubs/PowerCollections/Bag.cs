// Stand-in for Wintellect.PowerCollections.Bag<T> (outside library, not available here):
// an unordered collection that counts equal items, with the members PelmeRa calls. Own code, written from its callers.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Wintellect.PowerCollections
{
    [Serializable]
    public class Bag<T> : ICollection<T>, ICloneable
    {
        private readonly Dictionary<T, int> _counts;
        private int _count;

        public Bag() : this(EqualityComparer<T>.Default) { }

        public Bag(IEqualityComparer<T> comparer)
        {
            _counts = new Dictionary<T, int>(comparer ?? EqualityComparer<T>.Default);
        }

        public Bag(IEnumerable<T> collection) : this(EqualityComparer<T>.Default)
        {
            AddMany(collection);
        }

        /// <summary>All items, each copy counted.</summary>
        public int Count => _count;

        public bool IsReadOnly => false;

        public void Add(T item)
        {
            _counts.TryGetValue(item, out int n);
            _counts[item] = n + 1;
            _count++;
        }

        public void AddMany(IEnumerable<T> collection)
        {
            if (collection == null) throw new ArgumentNullException(nameof(collection));
            foreach (var item in new List<T>(collection)) Add(item);
        }

        /// <summary>Removes one copy of the item.</summary>
        public bool Remove(T item)
        {
            if (!_counts.TryGetValue(item, out int n)) return false;
            if (n == 1) _counts.Remove(item); else _counts[item] = n - 1;
            _count--;
            return true;
        }

        public int NumberOfCopies(T item) => _counts.TryGetValue(item, out int n) ? n : 0;

        public bool Contains(T item) => _counts.ContainsKey(item);

        public void Clear()
        {
            _counts.Clear();
            _count = 0;
        }

        /// <summary>Keeps only the items in both bags, each as many times as the lower of its two counts.</summary>
        public void IntersectionWith(Bag<T> other)
        {
            if (other == null) throw new ArgumentNullException(nameof(other));
            foreach (var item in new List<T>(_counts.Keys))
            {
                int keep = Math.Min(_counts[item], other.NumberOfCopies(item));
                _count -= _counts[item] - keep;
                if (keep == 0) _counts.Remove(item); else _counts[item] = keep;
            }
        }

        public Bag<T> Clone()
        {
            var copy = new Bag<T>(_counts.Comparer);
            foreach (var kv in _counts) copy._counts[kv.Key] = kv.Value;
            copy._count = _count;
            return copy;
        }

        object ICloneable.Clone() => Clone();

        public T[] ToArray() => new List<T>(this).ToArray();

        public void CopyTo(T[] array, int arrayIndex)
        {
            // This stub checks neither the array nor its room: a null or too-short array fails
            // only at the first write it can't take, after the items before it are written,
            // whereas PowerCollections checks the arguments before copying anything.
            foreach (var item in this) array[arrayIndex++] = item;
        }

        public IEnumerator<T> GetEnumerator()
        {
            foreach (var kv in _counts)
                for (int i = 0; i < kv.Value; i++) yield return kv.Key;
        }

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
