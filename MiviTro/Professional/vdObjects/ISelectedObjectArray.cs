/*
 * Declares a read-only, int-indexed COM collection of SelectedObject items with non-generic
 * enumeration.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Collections;


namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true)]
    [Guid("09CBDB61-8FC7-4571-A541-65F68987CAF6")]
    public interface ISelectedObjectArray : IEnumerable 
    {
        int Count { get; }
        SelectedObject this[int index] { get; }
    }
}
