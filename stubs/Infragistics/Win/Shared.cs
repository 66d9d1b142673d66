// Stand-in for the Infragistics Windows Forms control library (Infragistics.Shared), written for this project.
// Only the members the project's code calls; built on the .NET Framework.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Infragistics.Shared
{
    public class SubObjectBase
    {
        private string key = "";
        public virtual string Key
        {
            get => key;
            set { key = value ?? ""; OnSubObjectPropChanged("Key"); }
        }
        public virtual object Tag { get; set; }

        protected virtual void OnSubObjectPropChanged(string propName) { }

        public override string ToString() => Key;
    }

    public class KeyedSubObjectBase : SubObjectBase
    {
        public KeyedSubObjectBase() { }
        public KeyedSubObjectBase(string key) { Key = key; }
    }

    // A list of keyed objects looked up by position or by key (case-insensitive).
    public class KeyedSubObjectsCollectionBase<T> : IEnumerable<T>, IEnumerable where T : SubObjectBase
    {
        protected readonly List<T> List = new List<T>();

        public int Count => List.Count;

        public virtual T this[int index] => List[index];

        public virtual T this[string key]
        {
            get
            {
                int i = IndexOf(key);
                if (i < 0) throw new ArgumentException("Key not found: " + key, nameof(key));
                return List[i];
            }
        }

        public int IndexOf(string key)
        {
            for (int i = 0; i < List.Count; i++)
                if (string.Equals(List[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }

        public int IndexOf(T item) => List.IndexOf(item);

        public bool Exists(string key) => IndexOf(key) >= 0;

        public bool Contains(T item) => List.Contains(item);

        public IEnumerator<T> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }
}
