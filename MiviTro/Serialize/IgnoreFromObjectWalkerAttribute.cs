/*
 * Marker attribute with no data, allowed only on fields, for an object walker to skip them.
 */
using System;

namespace MiviTro.Serialize
{
    [AttributeUsage(AttributeTargets.Field)]
    public sealed class IgnoreFromObjectWalkerAttribute : Attribute
    {
        #region Constructor

        public IgnoreFromObjectWalkerAttribute()
            : base()
        {       
        }

        #endregion
    }
}
