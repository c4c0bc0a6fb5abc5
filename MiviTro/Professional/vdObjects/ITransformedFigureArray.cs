/*
 * Declares a read-only COM collection of TransformedFigure items. It has an int indexer and a
 * count, and is enumerated through the non-generic IEnumerable, so its items come back as object.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Collections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true)]
    [Guid("BEBB27E1-62AC-4111-96D5-3B3B4E7CA9EA")]
    public interface ITransformedFigureArray : IEnumerable
    {
        int Count { get; }
        TransformedFigure this[int index] { get; }
    }
}
