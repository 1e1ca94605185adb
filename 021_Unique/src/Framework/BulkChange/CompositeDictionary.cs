using System;
using System.Collections.Generic;
using System.Linq;

namespace Unique.Framework.BulkChange
{
    /// <summary>
    /// A dictionary whose keys are equal when the parts the key selectors pick from them are equal
    /// (e.g. a field customization matched on its original field name and table name only, or a
    /// record matched on its find fields). Text parts are compared without regard to case.
    /// </summary>
    public class CompositeDictionary<TKey, TValue> : Dictionary<TKey, TValue>
    {
        public CompositeDictionary(params Func<TKey, object>[] keyParts)
            : this((IEnumerable<Func<TKey, object>>)keyParts)
        {
        }

        public CompositeDictionary(IEnumerable<Func<TKey, object>> keyParts)
            : base(new PartsComparer(keyParts.ToList()))
        {
        }

        private sealed class PartsComparer : IEqualityComparer<TKey>
        {
            private readonly List<Func<TKey, object>> m_parts;

            public PartsComparer(List<Func<TKey, object>> parts)
            {
                m_parts = parts;
            }

            public bool Equals(TKey x, TKey y)
            {
                if (ReferenceEquals(x, y)) return true;
                if (x == null || y == null) return false;
                return m_parts.All(part => PartEquals(part(x), part(y)));
            }

            public int GetHashCode(TKey key)
            {
                if (key == null) return 0;
                unchecked
                {
                    int hash = 17;
                    foreach (var part in m_parts)
                        hash = hash * 31 + PartHash(part(key));
                    return hash;
                }
            }

            private static bool PartEquals(object a, object b)
            {
                if (a == null || a is DBNull) return b == null || b is DBNull;
                if (b == null || b is DBNull) return false;
                var sa = a as string;
                var sb = b as string;
                if (sa != null && sb != null) return string.Equals(sa, sb, StringComparison.OrdinalIgnoreCase);
                return a.Equals(b);
            }

            private static int PartHash(object a)
            {
                if (a == null || a is DBNull) return 0;
                var s = a as string;
                return s != null ? StringComparer.OrdinalIgnoreCase.GetHashCode(s) : a.GetHashCode();
            }
        }
    }
}
