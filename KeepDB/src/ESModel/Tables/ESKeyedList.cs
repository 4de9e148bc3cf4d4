using System;
using System.Collections;
using System.Collections.Generic;

/// <summary>
/// The model's collections: items in order, read by index (from 0) or by name (case-insensitive),
/// as the callers' Item(i) and Item(name) do.
/// </summary>
public abstract class ESKeyedList<T> : IEnumerable where T : class
{
    protected readonly List<T> m_lItems = new List<T>();

    protected abstract string KeyOf(T item);
    protected abstract int IdOf(T item);

    public int Count { get { return m_lItems.Count; } }

    /// <summary>The item at index key (an integer) or of name key (a string); Nothing when none.</summary>
    public T this[object key]
    {
        get
        {
                if (key is string) return m_lItems.Find(x => string.Equals(KeyOf(x), (string)key, StringComparison.OrdinalIgnoreCase));
            int i = Convert.ToInt32(key);
            return i >= 0 && i < m_lItems.Count ? m_lItems[i] : null;
        }
    }

    public T ItemById(object id)
    {
        int k = Convert.ToInt32(id);
        return m_lItems.Find(x => IdOf(x) == k);
    }

    public bool ContainsKey(string key) { return this[key] != null; }
    public bool Exists(string key) { return ContainsKey(key); }
    public int IndexOf(T item) { return m_lItems.IndexOf(item); }
    public void Add(T item) { m_lItems.Add(item); }
    public void Add(T item, string key) { m_lItems.Add(item); }
    /// <summary>Adds item under key before position before (from 1); 0 adds it at the end.</summary>
    public void Add(string key, T item, int before) { if (before > 0) m_lItems.Insert(before - 1, item); else m_lItems.Add(item); }
    /// <summary>Adds item even where another of its name stands.</summary>
    public void Add_NotAddKey(T item) { m_lItems.Add(item); }
    public bool ContainsId(object id) { return ItemById(id) != null; }
    public void Insert(int index, T item) { m_lItems.Insert(index, item); }
    public void RemoveAt(int index) { m_lItems.RemoveAt(index); }
    public void Remove(object key) { T t = key as T ?? this[key]; if (t != null) m_lItems.Remove(t); }
    public void RemoveById(object id) { T t = ItemById(id); if (t != null) m_lItems.Remove(t); }
    public IEnumerator GetEnumerator() { return m_lItems.GetEnumerator(); }
}
