// Stand-in for the dictionary type PelmeRa names Wintellect.PowerCollections.DictionaryImplementation
// (outside library, not available here): a serializable dictionary with the members PelmeRa calls.
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Wintellect.PowerCollections
{
    [Serializable]
    public class DictionaryImplementation<TKey, TValue> : Dictionary<TKey, TValue>
    {
        public DictionaryImplementation() { }

        public DictionaryImplementation(IDictionary<TKey, TValue> dictionary) : base(dictionary) { }

        protected DictionaryImplementation(SerializationInfo info, StreamingContext context) : base(info, context) { }

        public KeyValuePair<TKey, TValue>[] ToArray()
        {
            var result = new KeyValuePair<TKey, TValue>[Count];
            ((ICollection<KeyValuePair<TKey, TValue>>)this).CopyTo(result, 0);
            return result;
        }
    }
}
