using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace MiviTro.Serialize
{
    public partial class GlobalizedDictionary
    {
        readonly HashSet<Type> mDescribedTypes = new HashSet<Type>();

        /// <summary>While true, the property grids pass selection changes without asking their handlers.</summary>
        public static bool FreezeGridEvents { get; set; }

        /// <summary>
        /// Makes the property grids build the properties of every type they have shown anew, so
        /// the filters of GlobalPropertyDescriptorEvents apply at their next refresh.
        /// </summary>
        public void UpdateGridPropertyDescriptors()
        {
            Type[] types;
            lock (mDescribedTypes)
            {
                types = new Type[mDescribedTypes.Count];
                mDescribedTypes.CopyTo(types);
            }
            foreach (Type t in types)
                TypeDescriptor.Refresh(t);
        }
    }
}
