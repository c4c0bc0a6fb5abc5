/*
 * Compares strings ignoring case and hashes their lower-case form, so names that compare equal
 * also hash equal.
 */
using System;
using System.Collections.Generic;

namespace ixvoTo
{
    internal class vdStringEqualityComparer : IEqualityComparer<string>
    {
        public bool Equals(string x, string y)
        {
            return string.Compare(x, y, true) == 0;
        }

        public int GetHashCode(string obj)
        {
            return obj.ToLower().GetHashCode();
        }
    }
}
